' Edits the tourist tax settings: one general record (active flags, default tax, accounting code
' with three descriptions, and a 1–4 order for the rate, season, age and length-of-stay sections),
' four range grids and three exemption grids. On Load, LoadForm fills the combo lists, copies the
' general record into the controls, then loads each service's rows into a BindingList bound to its
' grid. Grid edits stay in memory until the form closes; rows removed from a grid are first
' recorded in a matching deleted list by the BeforeDelete handlers. On FormClosing, ValidateForm
' must pass before SaveForm writes the general record, saves every list and then deletes the
' recorded rows, while choosing an accounting code after load saves the general record at once.
' Option Compare Text makes the string comparisons here, such as the grid-name and sign checks,
' case-insensitive.
Option Compare Text

Imports BelroVan.Business
Imports BelroVan.Shared.Contracts
Imports System.ComponentModel

Public Class frmSetProTax_Tourist

#Region " Member Variables "

    ''' <summary>
    ''' Shared by the field below, by RefreshAcctCode and by SaveForm; the general record is read
    ''' once as this field is initialized, when the form object is built, before InitializeComponent
    ''' runs in the constructor.
    ''' </summary>
    Private oTTGenInfoService As New TouristTaxGeneralInfoService
    Private oTTGenInfo As TouristTaxGeneralInfo = oTTGenInfoService.GetTouristTaxGeneralInfo()
    ''' <summary>
    ''' The seven services are created in LoadGridLists, so they stay Nothing until the form has
    ''' loaded; SaveForm calls them and therefore depends on Load having run.
    ''' </summary>
    Private svcRateRanges As RateRangeService
    Private svcAgeRanges As AgeRangeService
    Private svcSeasonRanges As SeasonRangeService
    Private svcLOSRanges As LosRangeService
    Private svcPersonalExemptions As PersonalExemptionsService
    Private svcAgeExemptions As AgeExemptionService
    Private svcMaxNightsExemptions As MaxNightsExemptionService
    ''' <summary>
    ''' False while LoadForm sets combo data sources and selected values, so
    ''' cboAcctCodes_SelectedIndexChanged does not save the general record during loading.
    ''' </summary>
    Private loaded As Boolean = False
    ''' <summary>
    ''' Accounting-code entries for cboAcctCodes, with a blank entry whose ID is -1 at index 0
    ''' meaning no account code.
    ''' </summary>
    Dim marrAccountingCode As ArrayList

    ''' <summary>
    ''' Each grid binds to one of these lists; WithEvents lets the AddingNew handlers below supply
    ''' the object for a row added in a range grid.
    ''' </summary>
    Private WithEvents listRateRanges As New BindingList(Of RateRange)
    Private WithEvents listSeasonRanges As New BindingList(Of SeasonRange)
    Private WithEvents listAgeRanges As New BindingList(Of AgeRange)
    Private WithEvents listLOSRanges As New BindingList(Of LOSRange)
    Private WithEvents listAgeExemptions As New BindingList(Of ExemptionAge)
    Private WithEvents listPersonalExemptions As New BindingList(Of ExemptionPersonal)
    Private WithEvents listMaxNightExemptions As New BindingList(Of ExemptionMaxNights)

    ''' <summary>
    ''' Filled by the BeforeDelete handlers with rows removed from each grid, and read by SaveForm,
    ''' which deletes them through the matching service after the lists are saved.
    ''' </summary>
    Private listRateRangesDeleted As New List(Of RateRange)
    Private listAgeRangesDeleted As New List(Of AgeRange)
    Private listSeasonRangesDeleted As New List(Of SeasonRange)
    Private listLOSRangesDeleted As New List(Of LOSRange)
    Private listAgeExemptionsDeleted As New List(Of ExemptionAge)
    Private listPersonalExemptionsDeleted As New List(Of ExemptionPersonal)
    Private listMaxNightExemptionsDeleted As New List(Of ExemptionMaxNights)
#End Region
#Region " Private Procedures "

    ''' <summary>
    ''' Gives the four range grids one layout of ten columns in a fixed order, then varies only the
    ''' From/To formatting by the grid's name. ID, DelInd and Description are bound but hidden.
    ''' </summary>
    Private Sub FormatRangeGrid(ByRef grid As C1.Win.C1TrueDBGrid.C1TrueDBGrid)
        With grid
            .Width = 428

            ' Column positions set here are the ones the PERCENT=4, AMOUNT=5, PLUSMINUS=6 and
            ' TAX=7 constants in the column-update handlers rely on; reordering columns means
            ' changing those constants too.
            .Columns(0).Caption = "ID"
            .Columns(0).DataField = "ID"
            .Columns(1).Caption = "Code"
            .Columns(1).DataField = "Code"
            .Columns(2).Caption = "From"
            .Columns(2).DataField = "From"
            .Columns(3).Caption = "To"
            ' The "To" column is bound to the Thru field.
            .Columns(3).DataField = "Thru"
            .Columns(4).Caption = "%"
            .Columns(4).DataField = "Percent"
            .Columns(5).Caption = "Amount"
            .Columns(5).DataField = "Amount"
            .Columns(6).Caption = "+/-"
            .Columns(6).DataField = "PlusMinus"
            .Columns(7).Caption = "Tax"
            .Columns(7).DataField = "TaxAmount"
            .Columns(8).Caption = ""
            .Columns(8).DataField = "DelInd"
            .Columns(9).Caption = ""
            .Columns(9).DataField = "Description"

            .HeadingStyle.BackColor = Utility.GridHeaderBkgrColor()
            .HeadingStyle.ForeColor = Utility.GridHeaderTextColor()
            .RecordSelectorStyle.BackColor = Utility.GridIndicatorColColor()
            .BackColor = Utility.GridBkgrColor()

            ' Hidden columns keep width 0 and stay bound, so BeforeDelete can still read the ID
            ' column by name.
            .Splits(0).DisplayColumns(0).Width = 0
            .Splits(0).DisplayColumns(0).Visible = False
            .Splits(0).DisplayColumns(1).Width = 42
            .Splits(0).DisplayColumns(2).Width = 61
            .Splits(0).DisplayColumns(3).Width = 61
            .Splits(0).DisplayColumns(4).Width = 62
            .Splits(0).DisplayColumns(5).Width = 54
            .Splits(0).DisplayColumns(6).Width = 32
            .Splits(0).DisplayColumns(7).Width = 54
            .Splits(0).DisplayColumns(8).Width = 0
            .Splits(0).DisplayColumns(8).Visible = False
            .Splits(0).DisplayColumns(9).Width = 0
            .Splits(0).DisplayColumns(9).Visible = False

            ' Code takes a two-character mask and +/- a single-character mask; From/To are cleared
            ' of any format and mask so the name-based branch below decides their format alone.
            .Columns(1).EditMask = "aa"
            .Columns(2).NumberFormat = ""
            .Columns(2).EditMask = ""
            .Columns(2).EditMaskUpdate = False
            .Columns(3).NumberFormat = ""
            .Columns(3).EditMask = ""
            .Columns(3).EditMaskUpdate = False
            ' "Fixed" shows two decimals, so an amount of 5 is shown as 5.00; "General Number"
            ' shows the percent without thousands separators.
            .Columns(4).NumberFormat = "General Number"
            .Columns(5).NumberFormat = "Fixed"
            .Columns(6).EditMask = "&"
            .Columns(7).NumberFormat = "Fixed"

            Dim grdName As String = grid.Name

            ' Matches the designer name of the grid, case-insensitively under Option Compare Text;
            ' a grid whose name matches no branch keeps the plain From/To set above, as the age
            ' and length-of-stay grids do through their empty branches.
            If grdName = "grdRateRanges" Then
                ' Rate ranges show From/To as fixed two-decimal numbers.
                .Columns(2).NumberFormat = "Fixed"
                .Columns(3).NumberFormat = "Fixed"
            ElseIf grdName = "grdSeasonalRanges" Then
                ' Seasonal From/To are entered through a two-digits, slash, two-digits mask.
                .Columns(2).EditMask = "00/00"
                .Columns(2).EditMaskUpdate = True
                .Columns(3).EditMask = "00/00"
                .Columns(3).EditMaskUpdate = True
            ElseIf grdName = "grdAgeRanges" Then
            ElseIf grdName = "grdLOSRanges" Then
            End If

            .Splits(0).DisplayColumns(1).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(1).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(2).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(2).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(3).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(3).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(4).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(4).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(5).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(5).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(6).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(6).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(7).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(7).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center

            .Splits(0).DisplayColumns(0).AllowSizing = False
            .Splits(0).DisplayColumns(1).AllowSizing = False
            .Splits(0).DisplayColumns(2).AllowSizing = False
            .Splits(0).DisplayColumns(3).AllowSizing = False
            .Splits(0).DisplayColumns(4).AllowSizing = False
            .Splits(0).DisplayColumns(5).AllowSizing = False
            .Splits(0).DisplayColumns(6).AllowSizing = False
            .Splits(0).DisplayColumns(7).AllowSizing = False
            .Splits(0).DisplayColumns(8).AllowSizing = False

            ' From is explicitly left editable.
            .Splits(0).DisplayColumns(2).Locked = False

            .Splits(0).ColumnCaptionHeight = 20
        End With
    End Sub

    ''' <summary>
    ''' Lays out the personal exemption grid: Code, the Desc field under the caption Description,
    ''' and Percent as "% red.", with ID, DelInd and the Description field hidden.
    ''' </summary>
    Private Sub FormatPersonalExemptionGrid()
        With grdExemptionsPersonal
            .HeadingStyle.BackColor = Utility.GridHeaderBkgrColor()
            .HeadingStyle.ForeColor = Utility.GridHeaderTextColor()
            .RecordSelectorStyle.BackColor = Utility.GridIndicatorColColor()
            .BackColor = Utility.GridBkgrColor()

            .Columns(0).Caption = "ID"
            .Columns(0).DataField = "ID"
            .Columns(1).Caption = "Code"
            .Columns(1).DataField = "Code"
            .Columns(2).Caption = "Description"
            .Columns(2).DataField = "Desc"
            .Columns(3).Caption = "% red."
            .Columns(3).DataField = "Percent"
            .Columns(4).Caption = ""
            .Columns(4).DataField = "DelInd"
            .Columns(5).Caption = ""
            .Columns(5).DataField = "Description"

            .Splits(0).DisplayColumns(0).Width = 0
            .Splits(0).DisplayColumns(0).Visible = False
            .Splits(0).DisplayColumns(1).Width = 50
            .Splits(0).DisplayColumns(2).Width = 200
            .Splits(0).DisplayColumns(3).Width = 120
            .Splits(0).DisplayColumns(4).Width = 0
            .Splits(0).DisplayColumns(4).Visible = False
            .Splits(0).DisplayColumns(5).Width = 0
            .Splits(0).DisplayColumns(5).Visible = False

            .Columns(1).EditMask = "aa"
            .Splits(0).DisplayColumns(1).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(1).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(2).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(2).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(3).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(3).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center

            .Splits(0).DisplayColumns(0).AllowSizing = False
            .Splits(0).DisplayColumns(1).AllowSizing = False
            .Splits(0).DisplayColumns(2).AllowSizing = False
            .Splits(0).DisplayColumns(3).AllowSizing = False
            .Splits(0).DisplayColumns(4).AllowSizing = False
            .Splits(0).DisplayColumns(5).AllowSizing = False


            .Splits(0).ColumnCaptionHeight = 20
        End With
    End Sub
    ''' <summary>
    ''' Lays out the age exemption grid as Code, operator and age value; the operator column takes
    ''' one character, and grdExemptionsAge_BeforeColUpdate accepts only "&lt;" or "&gt;" there.
    ''' </summary>
    Private Sub FormatAgeExemptionGrid()
        With grdExemptionsAge
            .Columns(0).Caption = "ID"
            .Columns(0).DataField = "ID"
            .Columns(1).Caption = "Code"
            .Columns(1).DataField = "Code"
            .Columns(2).Caption = "> / <"
            .Columns(2).DataField = "Oper"
            .Columns(3).Caption = "Age"
            .Columns(3).DataField = "Value"
            .Columns(4).Caption = "DelInd"
            .Columns(4).DataField = "DelInd"
            .Columns(5).Caption = "Description"
            .Columns(5).DataField = "Description"

            .HeadingStyle.BackColor = Utility.GridHeaderBkgrColor()
            .HeadingStyle.ForeColor = Utility.GridHeaderTextColor()
            .RecordSelectorStyle.BackColor = Utility.GridIndicatorColColor()
            .BackColor = Utility.GridBkgrColor()

            .Splits(0).DisplayColumns(0).Width = 0
            .Splits(0).DisplayColumns(0).Visible = False
            .Splits(0).DisplayColumns(1).Width = 70
            .Splits(0).DisplayColumns(2).Width = 100
            .Splits(0).DisplayColumns(3).Width = 70
            .Splits(0).DisplayColumns(4).Width = 0
            .Splits(0).DisplayColumns(4).Visible = False
            .Splits(0).DisplayColumns(5).Width = 0
            .Splits(0).DisplayColumns(5).Visible = False

            .Columns(1).EditMask = "aa"
            .Columns(2).EditMask = "&"
            .Splits(0).DisplayColumns(1).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(1).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(2).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(2).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(3).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(3).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(0).AllowSizing = False
            .Splits(0).DisplayColumns(1).AllowSizing = False
            .Splits(0).DisplayColumns(2).AllowSizing = False
            .Splits(0).DisplayColumns(3).AllowSizing = False
            .Splits(0).DisplayColumns(4).AllowSizing = False
            .Splits(0).ColumnCaptionHeight = 20
        End With

    End Sub

    ''' <summary>
    ''' Lays out the max-nights exemption grid as Code, Nights and a From/To span that uses the same
    ''' two-digits, slash, two-digits mask as the seasonal range grid.
    ''' </summary>
    Private Sub FormatMaxNightsExemptionGrid()
        With grdExemptionsMaxNights
            .Columns(0).Caption = "ID"
            .Columns(0).DataField = "ID"
            .Columns(1).Caption = "Code"
            .Columns(1).DataField = "Code"
            .Columns(2).Caption = "Nights"
            .Columns(2).DataField = "Nights"
            .Columns(3).Caption = "From"
            .Columns(3).DataField = "From"
            .Columns(4).Caption = "To"
            .Columns(4).DataField = "Thru"
            .Columns(5).Caption = "DelInd"
            .Columns(5).DataField = "DelInd"
            .Columns(6).Caption = "Description"
            .Columns(6).DataField = "Description"

            .HeadingStyle.BackColor = Utility.GridHeaderBkgrColor()
            .HeadingStyle.ForeColor = Utility.GridHeaderTextColor()
            .RecordSelectorStyle.BackColor = Utility.GridIndicatorColColor()
            .BackColor = Utility.GridBkgrColor()

            .Splits(0).DisplayColumns(0).Width = 0
            .Splits(0).DisplayColumns(0).Visible = False
            .Splits(0).DisplayColumns(1).Width = 70
            .Splits(0).DisplayColumns(2).Width = 70
            .Splits(0).DisplayColumns(3).Width = 115
            .Splits(0).DisplayColumns(4).Width = 115
            .Splits(0).DisplayColumns(5).Width = 0
            .Splits(0).DisplayColumns(5).Visible = False
            .Splits(0).DisplayColumns(6).Width = 0
            .Splits(0).DisplayColumns(6).Visible = False

            .Columns(1).EditMask = "aa"
            .Columns(3).EditMask = "00/00"
            .Columns(3).EditMaskUpdate = True
            .Columns(4).EditMask = "00/00"
            .Columns(4).EditMaskUpdate = True
            .Splits(0).DisplayColumns(1).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(1).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(2).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(2).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(3).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(3).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(4).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(4).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center

            .Splits(0).DisplayColumns(0).AllowSizing = False
            .Splits(0).DisplayColumns(1).AllowSizing = False
            .Splits(0).DisplayColumns(2).AllowSizing = False
            .Splits(0).DisplayColumns(3).AllowSizing = False
            .Splits(0).DisplayColumns(4).AllowSizing = False
            .Splits(0).DisplayColumns(5).AllowSizing = False
            .Splits(0).DisplayColumns(6).AllowSizing = False
            .Splits(0).ColumnCaptionHeight = 20
        End With

    End Sub
    ''' <summary>
    ''' Copies the general record into the controls; it must run after LoadLists, since it sets
    ''' SelectedValue on combos whose data sources LoadLists assigns.
    ''' </summary>
    Private Sub LoadAreas()
        With oTTGenInfo
            chkActive_General.Checked = .Active
            txtDefaultTaxAmt.Text = CStr(.DefaultTax.Value)
            ' The three description boxes are only editable when an account code is set; with none
            ' they are emptied and disabled, the same rule RefreshAcctCode applies.
            If .AcctCodeID IsNot Nothing Then
                cboAcctCodes.SelectedValue = .AcctCodeID
                txtAcctCodeDesc.Enabled = True
                If .AcctCodeDesc IsNot Nothing Then txtAcctCodeDesc.Text = .AcctCodeDesc
                txtAddtlDesc1.Enabled = True
                If .AcctCodeDesc2 IsNot Nothing Then txtAddtlDesc1.Text = .AcctCodeDesc2
                txtAddtlDesc2.Enabled = True
                If .AcctCodeDesc3 IsNot Nothing Then txtAddtlDesc2.Text = .AcctCodeDesc3
            Else
                txtAcctCodeDesc.Enabled = False
                txtAddtlDesc1.Enabled = False
                txtAddtlDesc2.Enabled = False
                txtAcctCodeDesc.Text = ""
                txtAddtlDesc1.Text = ""
                txtAddtlDesc2.Text = ""
            End If

            chkActive_Rate.Checked = .RateActive
            chkNetRate.Checked = .NetRate
            ' Each order combo is set by value, one of 1 to 4 from LoadLists.
            cboOrderRate.SelectedValue = .RateOrder

            chkActive_Seasonal.Checked = .SeasonActive
            cboOrderSeasonal.SelectedValue = .SeasonOrder

            chkActive_Age.Checked = .AgeActive
            cboOrderAge.SelectedValue = .AgeOrder

            chkActive_Length.Checked = .LOSActive
            cboOrderLOS.SelectedValue = .LOSOrder

        End With
    End Sub

    ''' <summary>
    ''' The order is required: combo sources first, then control values that select from them, then
    ''' grids; loaded is only True once all three are done, so account-code changes made while
    ''' loading are ignored.
    ''' </summary>
    Private Sub LoadForm()
        loaded = False
        LoadLists()
        LoadAreas()
        LoadGrids()
        loaded = True
    End Sub
    ''' <summary>
    ''' Appends every item of clsList to uiList in index order; an empty clsList leaves uiList
    ''' unchanged, and a Nothing clsList fails on Count.
    ''' </summary>
    Private Sub LoadGridList(Of T)(ByRef uiList As BindingList(Of T), ByRef clsList As List(Of T))
        Dim l As Integer

        For l = 0 To clsList.Count - 1
            uiList.Add(clsList(l))
        Next
    End Sub
    ''' <summary>
    ''' Repeats one pattern for all seven lists: allow add, remove and edit, create a new service,
    ''' clear the list so a reload cannot duplicate rows, then fill it from the service.
    ''' </summary>
    Private Sub LoadGridLists()
        listRateRanges.AllowNew = True
        listRateRanges.AllowRemove = True
        listRateRanges.AllowEdit = True

        svcRateRanges = New RateRangeService
        listRateRanges.Clear()
        LoadGridList(Of RateRange)(listRateRanges, svcRateRanges.GetRanges)

        listSeasonRanges.AllowNew = True
        listSeasonRanges.AllowRemove = True
        listSeasonRanges.AllowEdit = True
        svcSeasonRanges = New SeasonRangeService
        listSeasonRanges.Clear()
        LoadGridList(Of SeasonRange)(listSeasonRanges, svcSeasonRanges.GetRanges)

        listAgeRanges.AllowNew = True
        listAgeRanges.AllowRemove = True
        listAgeRanges.AllowEdit = True
        svcAgeRanges = New AgeRangeService
        listAgeRanges.Clear()
        LoadGridList(Of AgeRange)(listAgeRanges, svcAgeRanges.GetRanges)

        listLOSRanges.AllowNew = True
        listLOSRanges.AllowRemove = True
        listLOSRanges.AllowEdit = True
        svcLOSRanges = New LosRangeService
        listLOSRanges.Clear()
        LoadGridList(Of LOSRange)(listLOSRanges, svcLOSRanges.GetRanges)

        listAgeExemptions.AllowNew = True
        listAgeExemptions.AllowRemove = True
        listAgeExemptions.AllowEdit = True
        svcAgeExemptions = New AgeExemptionService
        listAgeExemptions.Clear()
        LoadGridList(Of ExemptionAge)(listAgeExemptions, svcAgeExemptions.GetExemptions)


        listPersonalExemptions.AllowNew = True
        listPersonalExemptions.AllowRemove = True
        listPersonalExemptions.AllowEdit = True
        svcPersonalExemptions = New PersonalExemptionsService
        listPersonalExemptions.Clear()
        LoadGridList(Of ExemptionPersonal)(listPersonalExemptions, svcPersonalExemptions.GetExemptions)

        listMaxNightExemptions.AllowNew = True
        listMaxNightExemptions.AllowRemove = True
        listMaxNightExemptions.AllowEdit = True
        svcMaxNightsExemptions = New MaxNightsExemptionService
        listMaxNightExemptions.Clear()
        LoadGridList(Of ExemptionMaxNights)(listMaxNightExemptions, svcMaxNightsExemptions.GetExemptions)
    End Sub

    ''' <summary>
    ''' Each grid is bound to its list before its format method runs, because the format methods set
    ''' captions and DataField on columns by index.
    ''' </summary>
    Private Sub LoadGrids()
        LoadGridLists()

        grdRateRanges.DataSource = listRateRanges
        FormatRangeGrid(grdRateRanges)

        grdAgeRanges.DataSource = listAgeRanges
        FormatRangeGrid(grdAgeRanges)

        grdSeasonalRanges.DataSource = listSeasonRanges
        FormatRangeGrid(grdSeasonalRanges)

        grdLOSRanges.DataSource = listLOSRanges
        FormatRangeGrid(grdLOSRanges)

        grdExemptionsAge.DataSource = listAgeExemptions
        FormatAgeExemptionGrid()

        grdExemptionsPersonal.DataSource = listPersonalExemptions
        FormatPersonalExemptionGrid()

        grdExemptionsMaxNights.DataSource = listMaxNightExemptions
        FormatMaxNightsExemptionGrid()
    End Sub
    ''' <summary>
    ''' Fills cboAcctCodes and the four order combos; the order combos each hold values 1 to 4.
    ''' </summary>
    Private Sub LoadLists()

        marrAccountingCode = Utility.BuildComboArray("AccountingCode", "AcctCode", "AcctCodeID", "", "", "", "", True)
        ' The -1 entry lets the user choose no account code; RefreshAcctCode and SaveForm map -1
        ' to Nothing.
        marrAccountingCode.Insert(0, New ComboArray("", -1))

        cboAcctCodes.DataSource = marrAccountingCode
        cboAcctCodes.DisplayMember = "Description"
        cboAcctCodes.ValueMember = "ID"

        For intIndex As Integer = 1 To 4
            ' Each combo gets its own ArrayList because WinForms combos bound to one list object
            ' share its position and would change together.
            Dim AL As New ArrayList
            AL.Add(New ComboArray("1", 1))
            AL.Add(New ComboArray("2", 2))
            AL.Add(New ComboArray("3", 3))
            AL.Add(New ComboArray("4", 4))
            Select Case intIndex
                Case 1
                    cboOrderRate.DataSource = AL
                    cboOrderRate.DisplayMember = "Description"
                    cboOrderRate.ValueMember = "ID"
                Case 2
                    cboOrderAge.DataSource = AL
                    cboOrderAge.DisplayMember = "Description"
                    cboOrderAge.ValueMember = "ID"
                Case 3
                    cboOrderSeasonal.DataSource = AL
                    cboOrderSeasonal.DisplayMember = "Description"
                    cboOrderSeasonal.ValueMember = "ID"
                Case 4
                    cboOrderLOS.DataSource = AL
                    cboOrderLOS.DisplayMember = "Description"
                    cboOrderLOS.ValueMember = "ID"
            End Select
        Next intIndex
    End Sub

    ''' <summary>
    ''' Runs when the account-code choice changes after load: it stores only the new AcctCodeID on
    ''' the record as it was last read (other control edits are not copied in), saves it with
    ''' refresh requested, re-reads it and shows the descriptions from the stored record. Choosing
    ''' the blank entry (-1) stores Nothing and disables the three boxes.
    ''' </summary>
    Private Sub RefreshAcctCode()
        If cboAcctCodes.SelectedValue <> -1 Then
            oTTGenInfo.AcctCodeID = cboAcctCodes.SelectedValue
        Else
            oTTGenInfo.AcctCodeID = Nothing
        End If
        oTTGenInfoService.SaveTouristTaxGeneralInfo(oTTGenInfo, True)
        oTTGenInfo = oTTGenInfoService.GetTouristTaxGeneralInfo()
        txtAcctCodeDesc.Text = oTTGenInfo.AcctCodeDesc
        txtAddtlDesc1.Text = oTTGenInfo.AcctCodeDesc2
        txtAddtlDesc2.Text = oTTGenInfo.AcctCodeDesc3
        txtAcctCodeDesc.Enabled = oTTGenInfo.AcctCodeID IsNot Nothing
        txtAddtlDesc1.Enabled = oTTGenInfo.AcctCodeID IsNot Nothing
        txtAddtlDesc2.Enabled = oTTGenInfo.AcctCodeID IsNot Nothing
    End Sub
    ''' <summary>
    ''' Copies the controls into the general record and persists everything; exceptions from
    ''' ValidateForm or the services are not caught here.
    ''' </summary>
    Private Sub SaveForm()
        ' Moving focus across two controls ends any edit in the control that held focus before
        ' values are read.
        txtDefaultTaxAmt.Focus()
        chkActive_General.Focus()

        ValidateForm()

        With oTTGenInfo
            .Active = chkActive_General.Checked
            ' An empty box is stored as "0". For example, "" becomes "0" and "12.5" stays
            ' "12.5".
            .DefaultTax = If(Me.txtDefaultTaxAmt.Text.Trim = "", "0", Me.txtDefaultTaxAmt.Text.Trim)

            ' -1 is the blank entry from LoadLists and is stored as no account code.
            If cboAcctCodes.SelectedValue <> -1 Then
                .AcctCodeID = cboAcctCodes.SelectedValue
            Else
                .AcctCodeID = Nothing
            End If
            .AcctCodeDesc = txtAcctCodeDesc.Text
            .AcctCodeDesc2 = txtAddtlDesc1.Text
            .AcctCodeDesc3 = txtAddtlDesc2.Text

            .RateActive = chkActive_Rate.Checked
            .NetRate = chkNetRate.Checked
            .RateOrder = cboOrderRate.SelectedValue

            .SeasonActive = chkActive_Seasonal.Checked
            .SeasonOrder = cboOrderSeasonal.SelectedValue

            .AgeActive = chkActive_Age.Checked
            .AgeOrder = cboOrderAge.SelectedValue

            .LOSActive = chkActive_Length.Checked
            .LOSOrder = cboOrderLOS.SelectedValue
        End With

        ' The saved lists hold only rows still in the grids; rows removed in a grid reach the
        ' services only through the delete loops after the saves.
        oTTGenInfoService.SaveTouristTaxGeneralInfo(oTTGenInfo, False)     'Do not refresh
        svcRateRanges.SaveRanges(listRateRanges)
        svcSeasonRanges.SaveRanges(listSeasonRanges)
        svcAgeRanges.SaveRanges(listAgeRanges)
        svcLOSRanges.SaveRanges(listLOSRanges)
        svcAgeExemptions.SaveExemptions(listAgeExemptions)
        svcPersonalExemptions.SaveExemptions(listPersonalExemptions)
        svcMaxNightsExemptions.SaveExemptions(listMaxNightExemptions)

        For Each rng As RateRange In listRateRangesDeleted
            svcRateRanges.DeleteRange(rng)
        Next
        For Each rng As AgeRange In listAgeRangesDeleted
            svcAgeRanges.DeleteRange(rng)
        Next
        For Each rng As SeasonRange In listSeasonRangesDeleted
            svcSeasonRanges.DeleteRange(rng)
        Next
        For Each rng As LOSRange In listLOSRangesDeleted
            svcLOSRanges.DeleteRange(rng)
        Next
        For Each rng As ExemptionAge In listAgeExemptionsDeleted
            svcAgeExemptions.DeleteExemption(rng)
        Next
        For Each rng As ExemptionPersonal In listPersonalExemptionsDeleted
            svcPersonalExemptions.DeleteExemption(rng)
        Next
        For Each rng As ExemptionMaxNights In listMaxNightExemptionsDeleted
            svcMaxNightsExemptions.DeleteExemption(rng)
        Next

    End Sub

    Private Sub UpdateOrder(ByVal cboChanged As System.Windows.Forms.ComboBox)
    End Sub
    ''' <summary>
    ''' Reports the first failed rule by throwing an Exception whose message FormClosing shows; it
    ''' returns no value.
    ''' </summary>
    Private Function ValidateForm()
        Dim strInvalidDefault As Object = "Invalid Default Tax Amount!"
        Dim strInvalidOrder As Object = "Cannot have duplicate Order values!"
        ' An empty box is allowed and SaveForm turns it into "0"; any other text must pass
        ' IsNumeric, so "12.5" passes and "abc" throws after focus moves to the box.
        If txtDefaultTaxAmt.Text <> "" Then
            If Not IsNumeric(txtDefaultTaxAmt.Text) Then
                txtDefaultTaxAmt.Focus()
                Throw New Exception(strInvalidDefault)
            End If
        End If

        ' With four combos each set to 1 to 4, only a permutation of 1 to 4 passes these checks;
        ' for example Rate 1, Season 2, Age 2, LOS 3 passes the Rate check and fails the Season
        ' check on Season = Age.
        If cboOrderRate.SelectedValue = cboOrderSeasonal.SelectedValue OrElse cboOrderRate.SelectedValue = cboOrderAge.SelectedValue OrElse cboOrderRate.SelectedValue = cboOrderLOS.SelectedValue Then
            Throw New Exception(strInvalidOrder)
        End If
        If cboOrderSeasonal.SelectedValue = cboOrderRate.SelectedValue OrElse cboOrderSeasonal.SelectedValue = cboOrderAge.SelectedValue OrElse cboOrderSeasonal.SelectedValue = cboOrderLOS.SelectedValue Then
            Throw New Exception(strInvalidOrder)
        End If
        If cboOrderAge.SelectedValue = cboOrderRate.SelectedValue OrElse cboOrderAge.SelectedValue = cboOrderSeasonal.SelectedValue OrElse cboOrderAge.SelectedValue = cboOrderLOS.SelectedValue Then
            Throw New Exception(strInvalidOrder)
        End If
        If cboOrderLOS.SelectedValue = cboOrderRate.SelectedValue OrElse cboOrderLOS.SelectedValue = cboOrderSeasonal.SelectedValue OrElse cboOrderLOS.SelectedValue = cboOrderAge.SelectedValue Then
            Throw New Exception(strInvalidOrder)
        End If
    End Function

#End Region

    ''' <summary>
    ''' Every close saves. Invalid input from ValidateForm is reported and the close is cancelled.
    ''' </summary>
    Private Sub frmSetProTax_Tourist_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' On failure the message is shown, the close is cancelled and nothing is saved; SaveForm
        ' runs outside this Try, so its exceptions are not caught here.
        Try
            ValidateForm()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            e.Cancel = True
            Exit Sub
        End Try
        SaveForm()
    End Sub

    Private Sub frmSetProTax_Tourist_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Loads every control and grid before the form is shown.
        LoadForm()
    End Sub

    Private Sub cboAcctCodes_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboAcctCodes.SelectedIndexChanged
        ' Ignored while loading, so setting the combo's data source and value in LoadForm does not
        ' save the record.
        If loaded Then RefreshAcctCode()
    End Sub

    ''' <summary>
    ''' Supplies the object for a row added in the rate grid; the next three handlers do the same
    ''' for the age, season and length-of-stay lists.
    ''' </summary>
    Private Sub listRateRanges_AddingNew(ByVal sender As Object, ByVal e As System.ComponentModel.AddingNewEventArgs) Handles listRateRanges.AddingNew
        e.NewObject = New RateRange
    End Sub

    Private Sub listAgeRanges_AddingNew(ByVal sender As Object, ByVal e As System.ComponentModel.AddingNewEventArgs) Handles listAgeRanges.AddingNew
        e.NewObject = New AgeRange
    End Sub
    Private Sub listSeasonRanges_AddingNew(ByVal sender As Object, ByVal e As System.ComponentModel.AddingNewEventArgs) Handles listSeasonRanges.AddingNew
        e.NewObject = New SeasonRange
    End Sub
    Private Sub listLOSRanges_AddingNew(ByVal sender As Object, ByVal e As System.ComponentModel.AddingNewEventArgs) Handles listLOSRanges.AddingNew
        e.NewObject = New LOSRange
    End Sub

    ''' <summary>
    ''' Shared by the four range grids to keep Percent, Amount and Tax exclusive in a row. A numeric
    ''' Amount clears Percent and Tax; a numeric Percent clears Amount and Tax; either then sets +/-
    ''' to "+" if it is blank. A numeric Tax clears Percent, Amount and +/-, so a row with Tax 2.00
    ''' keeps no sign. Example: Percent 10 with "-", then Amount 5 typed, leaves Amount 5, Percent
    ''' and Tax blank, sign still "-".
    ''' </summary>
    Private Sub grdRateRanges_AfterColUpdate(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.ColEventArgs) Handles grdRateRanges.AfterColUpdate, grdSeasonalRanges.AfterColUpdate, grdAgeRanges.AfterColUpdate, grdLOSRanges.AfterColUpdate
        Const PERCENT = 4
        Const AMOUNT = 5
        Const PLUSMINUS = 6
        Const TAX = 7
        Dim row As Integer = CType(sender, C1.Win.C1TrueDBGrid.C1TrueDBGrid).Row
        Select Case e.ColIndex
            Case AMOUNT
                ' Column Update occurred in Amount field 
                Dim newValue As Object = e.Column.DataColumn.Value

                If IsNumeric(newValue) Then
                    CType(sender, C1.Win.C1TrueDBGrid.C1TrueDBGrid).Item(row, PERCENT) = ""
                    CType(sender, C1.Win.C1TrueDBGrid.C1TrueDBGrid).Item(row, TAX) = ""

                End If
                ' An existing sign is kept; the "+" default is written even when the new Amount is
                ' not numeric.
                If CType(sender, C1.Win.C1TrueDBGrid.C1TrueDBGrid).Item(row, PLUSMINUS) IsNot Nothing AndAlso CStr(CType(sender, C1.Win.C1TrueDBGrid.C1TrueDBGrid).Item(row, PLUSMINUS)).Trim <> "" Then Exit Sub

                CType(sender, C1.Win.C1TrueDBGrid.C1TrueDBGrid).Item(row, PLUSMINUS) = "+"

            Case PERCENT
                ' Column Update occurred in Percent field 
                Dim newValue As Object = e.Column.DataColumn.Value

                If IsNumeric(newValue) Then
                    CType(sender, C1.Win.C1TrueDBGrid.C1TrueDBGrid).Item(row, AMOUNT) = ""
                    CType(sender, C1.Win.C1TrueDBGrid.C1TrueDBGrid).Item(row, TAX) = ""
                End If
                If CType(sender, C1.Win.C1TrueDBGrid.C1TrueDBGrid).Item(row, PLUSMINUS) IsNot Nothing AndAlso CStr(CType(sender, C1.Win.C1TrueDBGrid.C1TrueDBGrid).Item(row, PLUSMINUS)).Trim <> "" Then Exit Sub
                CType(sender, C1.Win.C1TrueDBGrid.C1TrueDBGrid).Item(row, PLUSMINUS) = "+"

            ' VB Case blocks do not fall through, so editing +/- changes no other column.
            Case PLUSMINUS
            Case TAX
                Dim newValue As Object = e.Column.DataColumn.Value

                If IsNumeric(newValue) Then
                    CType(sender, C1.Win.C1TrueDBGrid.C1TrueDBGrid).Item(row, PERCENT) = ""
                    CType(sender, C1.Win.C1TrueDBGrid.C1TrueDBGrid).Item(row, AMOUNT) = ""
                    CType(sender, C1.Win.C1TrueDBGrid.C1TrueDBGrid).Item(row, PLUSMINUS) = ""
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Checks only the +/- column of the range grids: with a numeric Percent or Amount in the row
    ''' it must be exactly "+" or "-", and with neither it must be blank, otherwise the edit is
    ''' cancelled. Example: Percent 10 and "x" typed is cancelled; both blank and "+" typed is also
    ''' cancelled.
    ''' </summary>
    Private Sub grdRateRanges_BeforeColUpdate(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.BeforeColUpdateEventArgs) Handles grdRateRanges.BeforeColUpdate, grdSeasonalRanges.BeforeColUpdate, grdAgeRanges.BeforeColUpdate, grdLOSRanges.BeforeColUpdate
        Const PERCENT = 4
        Const AMOUNT = 5
        Const PLUSMINUS = 6
        Dim row As Integer = CType(sender, C1.Win.C1TrueDBGrid.C1TrueDBGrid).Row
        If e.ColIndex = PLUSMINUS Then
            If IsNumeric(CType(sender, C1.Win.C1TrueDBGrid.C1TrueDBGrid).Item(row, PERCENT)) OrElse IsNumeric(CType(sender, C1.Win.C1TrueDBGrid.C1TrueDBGrid).Item(row, AMOUNT)) Then
                If e.Column.DataColumn.Value.ToString <> "+" AndAlso e.Column.DataColumn.Value.ToString <> "-" Then
                    e.Cancel = True         ' Perc/Amount specified but Neg/Pos blank.
                End If
            Else
                If e.Column.DataColumn.Value.ToString.Trim <> "" Then e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Accepts only "&lt;" or "&gt;" in the age exemption operator column; any other text, blank
    ''' included, cancels the edit.
    ''' </summary>
    Private Sub grdExemptionsAge_BeforeColUpdate(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.BeforeColUpdateEventArgs) Handles grdExemptionsAge.BeforeColUpdate
        Const [OPERATOR] = 2
        If e.ColIndex = [OPERATOR] Then
            If e.Column.DataColumn.Value.ToString <> "<" AndAlso e.Column.DataColumn.Value.ToString <> ">" Then e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' One handler for all four order combos passes the combo the user changed to UpdateOrder;
    ''' duplicate orders are rejected by ValidateForm when the form closes.
    ''' </summary>
    Private Sub cboOrderRate_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboOrderRate.SelectionChangeCommitted, cboOrderSeasonal.SelectionChangeCommitted, cboOrderAge.SelectionChangeCommitted, cboOrderLOS.SelectionChangeCommitted
        UpdateOrder(CType(sender, System.Windows.Forms.ComboBox))
    End Sub
    ''' <summary>
    ''' Field initializers, including the read of the general record, run before InitializeComponent
    ''' here.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
    ''' <summary>
    ''' Records each selected rate row before the grid removes it, at most once per ID value; it
    ''' takes the list item at the grid row index, so it relies on the grid rows keeping the list
    ''' order. The deletion itself is not cancelled.
    ''' </summary>
    Private Sub grdRateRanges_BeforeDelete(ByVal sender As System.Object, ByVal e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles grdRateRanges.BeforeDelete
        For Each idx As Integer In CType(sender, C1.Win.C1TrueDBGrid.C1TrueDBGrid).SelectedRows
            If Not listRateRangesDeleted.Exists(Function(value) value.ID = CInt(grdRateRanges.Columns("ID").CellValue(idx))) Then
                listRateRangesDeleted.Add(listRateRanges(idx))
            End If
        Next
    End Sub
    ''' <summary>
    ''' Same recording as the rate grid, feeding listAgeRangesDeleted for SaveForm's age-range
    ''' deletes.
    ''' </summary>
    Private Sub grdAgeRanges_BeforeDelete(ByVal sender As System.Object, ByVal e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles grdAgeRanges.BeforeDelete
        For Each idx As Integer In CType(sender, C1.Win.C1TrueDBGrid.C1TrueDBGrid).SelectedRows
            If Not listAgeRangesDeleted.Exists(Function(value) value.ID = CInt(grdAgeRanges.Columns("ID").CellValue(idx))) Then
                listAgeRangesDeleted.Add(listAgeRanges(idx))
            End If
        Next
    End Sub
    ''' <summary>
    ''' Same recording for the seasonal grid, feeding listSeasonRangesDeleted.
    ''' </summary>
    Private Sub grdSeasonalRanges_BeforeDelete(ByVal sender As System.Object, ByVal e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles grdSeasonalRanges.BeforeDelete
        For Each idx As Integer In CType(sender, C1.Win.C1TrueDBGrid.C1TrueDBGrid).SelectedRows
            If Not listSeasonRangesDeleted.Exists(Function(value) value.ID = CInt(grdSeasonalRanges.Columns("ID").CellValue(idx))) Then
                listSeasonRangesDeleted.Add(listSeasonRanges(idx))
            End If
        Next
    End Sub
    ''' <summary>
    ''' Same recording for the length-of-stay grid, feeding listLOSRangesDeleted.
    ''' </summary>
    Private Sub grdLOSRanges_BeforeDelete(ByVal sender As System.Object, ByVal e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles grdLOSRanges.BeforeDelete
        For Each idx As Integer In CType(sender, C1.Win.C1TrueDBGrid.C1TrueDBGrid).SelectedRows
            If Not listLOSRangesDeleted.Exists(Function(value) value.ID = CInt(grdLOSRanges.Columns("ID").CellValue(idx))) Then
                listLOSRangesDeleted.Add(listLOSRanges(idx))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Same recording for the age exemption grid, feeding listAgeExemptionsDeleted for
    ''' DeleteExemption in SaveForm.
    ''' </summary>
    Private Sub grdExemptionsAge_BeforeDelete(ByVal sender As System.Object, ByVal e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles grdExemptionsAge.BeforeDelete
        For Each idx As Integer In CType(sender, C1.Win.C1TrueDBGrid.C1TrueDBGrid).SelectedRows
            If Not listAgeExemptionsDeleted.Exists(Function(value) value.ID = CInt(grdExemptionsAge.Columns("ID").CellValue(idx))) Then
                listAgeExemptionsDeleted.Add(listAgeExemptions(idx))
            End If
        Next
    End Sub
    ''' <summary>
    ''' Same recording for the max-nights exemption grid, feeding listMaxNightExemptionsDeleted.
    ''' </summary>
    Private Sub grdExemptionsMaxNights_BeforeDelete(ByVal sender As System.Object, ByVal e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles grdExemptionsMaxNights.BeforeDelete
        For Each idx As Integer In CType(sender, C1.Win.C1TrueDBGrid.C1TrueDBGrid).SelectedRows
            If Not listMaxNightExemptionsDeleted.Exists(Function(value) value.ID = CInt(grdExemptionsMaxNights.Columns("ID").CellValue(idx))) Then
                listMaxNightExemptionsDeleted.Add(listMaxNightExemptions(idx))
            End If
        Next
    End Sub
    ''' <summary>
    ''' Same recording for the personal exemption grid, feeding listPersonalExemptionsDeleted.
    ''' </summary>
    Private Sub grdExemptionsPersonal_BeforeDelete(ByVal sender As System.Object, ByVal e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles grdExemptionsPersonal.BeforeDelete
        For Each idx As Integer In CType(sender, C1.Win.C1TrueDBGrid.C1TrueDBGrid).SelectedRows
            If Not listPersonalExemptionsDeleted.Exists(Function(value) value.ID = CInt(grdExemptionsPersonal.Columns("ID").CellValue(idx))) Then
                listPersonalExemptionsDeleted.Add(listPersonalExemptions(idx))
            End If
        Next
    End Sub
End Class
