' Option Compare Text makes every = comparison between strings in this file case-insensitive. Each
' of the four loaders follows the same path: it fetches a DataTable from RevMan, keeps it in a
' form-level field, binds it to a C1 TrueDBGrid, and then styles the grid with Utility colours. It
' also hides column 0, fixes the column widths and builds two-line captions from the form's
' m_sMsg_ strings. Value lists are attached so that stored codes such as IDs, numbers or "True"
' appear as readable text. All setup is done by column position, so it relies on the column order
' of the returned tables. The caption strings must be filled in before any loader runs.
Option Compare Text

Imports System.Windows.Forms
Imports BelroVan.Business

Partial Public Class frmRevSetupDefinition
    Inherits System.Windows.Forms.Form

#Region "High Occ Grid"

#End Region

#Region "Pacing threshold Alert Grid"

#End Region

#Region "Competitors Grid"

#End Region

#Region "Rate Level Tiering Grid"

#End Region
#Region "Dynamic Controls"
#End Region

    ''' <summary>
    ''' Binds the high-occupancy alert table. Column 0 is hidden as the record key, columns 1 and 2
    ''' are also hidden, and columns 3–6 are the only ones shown.
    ''' </summary>
    Public Sub LoadHighOccAlerts()
        ' The form field keeps the bound table, so the rest of the form works on the same rows the
        ' grid edits.
        dtHighOccAlerts = RevMan.GetHighOccAlerts
        With grdHighOccAlerts
            .DataSource = dtHighOccAlerts
            .Rebind(True)
            .AllowColMove = False
            .HeadingStyle.BackColor = Utility.GridHeaderBkgrColor
            .HeadingStyle.ForeColor = Utility.GridHeaderTextColor
            .RecordSelectorStyle.BackColor = Utility.GridIndicatorColColor
            .BackColor = Utility.GridBkgrColor
            ' The visible columns are fixed at 95+95+95+90 = 375 pixels and cannot be resized, so
            ' the layout stays stable.
            .Splits(0).DisplayColumns(0).Visible = False
            .Splits(0).DisplayColumns(0).AllowSizing = False
            ' Column 1 and column 2 are hidden a few lines below, so they are left without a
            ' sizing lock or width here.
            .Splits(0).DisplayColumns(3).AllowSizing = False
            .Splits(0).DisplayColumns(4).AllowSizing = False
            .Splits(0).DisplayColumns(5).AllowSizing = False
            .Splits(0).DisplayColumns(6).AllowSizing = False
            .Splits(0).DisplayColumns(3).Width = 95
            .Splits(0).DisplayColumns(4).Width = 95
            .Splits(0).DisplayColumns(5).Width = 95
            .Splits(0).DisplayColumns(6).Width = 90
            .Splits(0).DisplayColumns(3).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(4).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(5).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(6).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(1).Visible = False
            .Splits(0).DisplayColumns(2).Visible = False
            ' Under Option Compare Text this match ignores case, so "DD/MM/YYYY" also takes this
            ' branch. A format such as "yyyy-MM-dd" matches neither branch, and then columns 3 and
            ' 4 get no caption from this method.
            If Globals.VM_Date.VM_DateInfo.dtShortFormat = "dd/MM/yyyy" Then
                .Columns(3).Caption = m_sMsg_Caption_Start & vbCrLf & "DD/MM"
                .Columns(4).Caption = m_sMsg_Caption_End & vbCrLf & "DD/MM"
            ElseIf Globals.VM_Date.VM_DateInfo.dtShortFormat = "MM/dd/yyyy" Then
                .Columns(3).Caption = m_sMsg_Caption_Start & vbCrLf & "MM/DD"
                .Columns(4).Caption = m_sMsg_Caption_End & vbCrLf & "MM/DD"
            End If
            ' vbCrLf splits each caption into two lines, for example the occupancy label over the
            ' weekday label. The 30-pixel caption height set below leaves room for both lines.
            .Columns(5).Caption = m_sMsg_Caption_Occ & vbCrLf & m_sMsg_Caption_Weekday
            .Columns(6).Caption = m_sMsg_Caption_Occ & vbCrLf & m_sMsg_Caption_Weekend
            .Splits(0).ColumnCaptionHeight = 30
        End With
        ' Records how many rows were loaded so that other form code can compare against it later.
        grdHighOccAlertsRowCount = dtHighOccAlerts.Rows.Count
    End Sub

    ''' <summary>
    ''' Binds the pacing threshold table. It shows two 190-pixel columns, 1 and 2, and hides key
    ''' column 0.
    ''' </summary>
    Public Sub LoadPacingThresholdAlerts()
        dtPacingThresholdAlerts = New DataTable
        dtPacingThresholdAlerts = RevMan.GetPacingThresholdAlerts
        With grdPacingThresholdAlerts
            .DataSource = dtPacingThresholdAlerts
            .Rebind(True)
            .AllowColMove = False
            .HeadingStyle.BackColor = Utility.GridHeaderBkgrColor
            .HeadingStyle.ForeColor = Utility.GridHeaderTextColor
            .RecordSelectorStyle.BackColor = Utility.GridIndicatorColColor
            .BackColor = Utility.GridBkgrColor
            ' Only columns 0–2 are configured, so any further columns in the returned table keep
            ' the grid's default settings.
            .Splits(0).DisplayColumns(0).Visible = False
            .Splits(0).DisplayColumns(0).AllowSizing = False
            .Splits(0).DisplayColumns(1).AllowSizing = False
            .Splits(0).DisplayColumns(2).AllowSizing = False
            .Splits(0).DisplayColumns(1).Width = 190
            .Splits(0).DisplayColumns(2).Width = 190
            .Splits(0).DisplayColumns(1).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(2).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            ' Each caption is two lines, for example "within" over "number of days". The height of
            ' 30 keeps both lines visible.
            .Columns(1).Caption = m_sMsg_Caption_Within & vbCrLf & m_sMsg_Caption_NumofDays
            .Columns(2).Caption = m_sMsg_Caption_Occ & vbCrLf & m_sMsg_Caption_Change
            .Splits(0).ColumnCaptionHeight = 30
        End With
    End Sub

    ''' <summary>
    ''' Binds the competitor table and turns column 1 into a hotel combo. It fills lstCompetitor
    ''' with the same "ID Name" strings and adds Yes/No lists to columns 2 and 6.
    ''' </summary>
    Public Sub LoadCompetitors()

        ' The hotel list is read before binding, because it feeds both the column 1 combo and
        ' lstCompetitor.
        Dim dtHotels As DataTable = RevMan.GetHotels(0)

        dtCompetitors = Business.RevMan.GetRevMgmtSetupCompetitors

        With grdCompetitors
            .DataSource = dtCompetitors
            .Rebind(True)
            .AllowColMove = False
            .HeadingStyle.BackColor = Utility.GridHeaderBkgrColor
            .HeadingStyle.ForeColor = Utility.GridHeaderTextColor
            .RecordSelectorStyle.BackColor = Utility.GridIndicatorColColor
            .BackColor = Utility.GridBkgrColor

            ' The visible widths add up to 175 + 5×75 = 550 pixels, which fits inside this fixed
            ' grid width of 615.
            .Width = 615

            ' Column 0 is hidden and all seven positions are locked against resizing, so the
            ' 550-pixel layout cannot change.
            .Splits(0).DisplayColumns(0).Visible = False
            .Splits(0).DisplayColumns(1).Width = 175
            .Splits(0).DisplayColumns(2).Width = 75
            .Splits(0).DisplayColumns(3).Width = 75
            .Splits(0).DisplayColumns(4).Width = 75
            .Splits(0).DisplayColumns(5).Width = 75
            .Splits(0).DisplayColumns(6).Width = 75

            .Splits(0).DisplayColumns(0).AllowSizing = False
            .Splits(0).DisplayColumns(1).AllowSizing = False
            .Splits(0).DisplayColumns(2).AllowSizing = False
            .Splits(0).DisplayColumns(3).AllowSizing = False
            .Splits(0).DisplayColumns(4).AllowSizing = False
            .Splits(0).DisplayColumns(5).AllowSizing = False
            .Splits(0).DisplayColumns(6).AllowSizing = False

            .Splits(0).DisplayColumns(1).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(1).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near
            .Splits(0).DisplayColumns(2).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(3).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(4).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(5).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(6).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center

            ' With Translate on, a cell whose stored value matches an item's Value shows that
            ' item's DisplayValue, while the combo lets the user pick from the list.
            .Columns(1).ValueItems.Presentation = C1.Win.C1TrueDBGrid.PresentationEnum.ComboBox
            .Columns(1).ValueItems.Translate = True
            Dim vi As New C1.Win.C1TrueDBGrid.ValueItem
            ' A blank first entry is added with no Value assigned here, ahead of the hotel
            ' entries.
            vi.DisplayValue = ""
            .Columns(1).ValueItems.Values.Add(vi)


            ' The list is cleared before refilling, so repeated loads do not stack up duplicate
            ' hotel lines in lstCompetitor.
            lstCompetitor.Items.Clear()
            For i As Integer = 0 To dtHotels.Rows.Count - 1
                vi = New C1.Win.C1TrueDBGrid.ValueItem
                .Columns(1).ValueItems.Values.Add(vi)
                ' The item is added to the collection first and filled in afterwards; because it
                ' is the same object, the grid sees the values anyway. For example, hotel ID 12
                ' named "Central" is shown as "12 Central" and stored as "12". A DBNull HotelID
                ' makes CStr throw here, before the Try is reached.
                vi.DisplayValue = CStr(dtHotels.Rows(i)("HotelID")) & " " & dtHotels.Rows(i)("HotelName")
                vi.Value = CStr(dtHotels.Rows(i)("HotelID"))
                ' Any error while adding to lstCompetitor is swallowed. The grid item for this
                ' hotel is already in place, and the loop moves on to the next row.
                Try
                    lstCompetitor.Items.Add(CStr(dtHotels.Rows(i)("HotelID")) & " " & dtHotels.Rows(i)("HotelName"))
                Catch ex As Exception
                End Try
            Next

            .Columns(1).Caption = m_sMsg_Caption_Competitor & vbCrLf & m_sMsg_Caption_ID
            .Columns(2).Caption = m_sMsg_Caption_Rate & vbCrLf & m_sMsg_Caption_Alert
            .Columns(3).Caption = m_sMsg_Caption_Rate_Offset & vbCrLf & m_sMsg_Caption_From
            .Columns(4).Caption = m_sMsg_Caption_Rate_Offset & vbCrLf & m_sMsg_Caption_To
            .Columns(5).Caption = m_sMsg_Caption_Comparative & vbCrLf & m_sMsg_Caption_Priority
            .Columns(6).Caption = m_sMsg_Caption_Rate_NA & vbCrLf & m_sMsg_Caption_Alert
            ' "Currency" formats the two rate offset columns with the current culture's currency
            ' style.
            .Columns(3).NumberFormat = "Currency"
            .Columns(4).NumberFormat = "Currency"
            ' The Yes/No items store CStr(True) and CStr(False), which are "True" and "False". The
            ' column's values are matched against these strings for display.
            grdCompetitors.Columns(2).ValueItems.Presentation = C1.Win.C1TrueDBGrid.PresentationEnum.ComboBox
            grdCompetitors.Columns(2).ValueItems.Translate = True
            Dim vi1 As New C1.Win.C1TrueDBGrid.ValueItem
            Dim vi2 As New C1.Win.C1TrueDBGrid.ValueItem
            ' The same vi1 and vi2 objects are added to both column 2 and column 6, so both
            ' columns share one pair of item instances.
            grdCompetitors.Columns(2).ValueItems.Values.Add(vi1)
            vi1.DisplayValue = m_sMsg_Grid_Val_Yes
            vi1.Value = CStr(True)
            grdCompetitors.Columns(2).ValueItems.Values.Add(vi2)
            vi2.DisplayValue = m_sMsg_Grid_Val_No
            vi2.Value = CStr(False)


            grdCompetitors.Columns(6).ValueItems.Presentation = C1.Win.C1TrueDBGrid.PresentationEnum.ComboBox
            grdCompetitors.Columns(6).ValueItems.Translate = True
            ' Setting the properties again writes the same values into the shared items, so column
            ' 2's list keeps identical text.
            grdCompetitors.Columns(6).ValueItems.Values.Add(vi1)
            vi1.DisplayValue = m_sMsg_Grid_Val_Yes
            vi1.Value = CStr(True)
            grdCompetitors.Columns(6).ValueItems.Values.Add(vi2)
            vi2.DisplayValue = m_sMsg_Grid_Val_No
            vi2.Value = CStr(False)

            .Splits(0).ColumnCaptionHeight = 30

        End With

    End Sub

    ''' <summary>
    ''' Binds the rate level tiering table, which has columns 0–17. It hides columns 0 and 15–17,
    ''' and attaches combos: an occupancy level list (2), hotel IDs (3–7), All/One (8), tier numbers
    ''' (9), rate level codes (10–14) and a status list (15).
    ''' </summary>
    Public Sub LoadRateLevelTiering()

        dtRateLevelTiering = Business.RevMan.GetRateLevelTiering
        With grdRateLevelTiering
            .DataSource = dtRateLevelTiering
            .Rebind(True)
            .AllowColMove = False
            .HeadingStyle.BackColor = Utility.GridHeaderBkgrColor
            .HeadingStyle.ForeColor = Utility.GridHeaderTextColor
            Label9.BackColor = Utility.GridHeaderBkgrColor
            Label9.ForeColor = Utility.GridHeaderTextColor
            Label10.BackColor = Utility.GridHeaderBkgrColor
            Label10.ForeColor = Utility.GridHeaderTextColor
            .RecordSelectorStyle.BackColor = Utility.GridIndicatorColColor
            .BackColor = Utility.GridBkgrColor
            ' Label9 and Label10 above take the grid heading colours, so they match the header
            ' row.
            .Splits(0).DisplayColumns(0).Visible = False

            ' Columns 15 and 16 are hidden, yet they still get widths, captions and a value list
            ' below, so they are fully set up if they are ever shown.
            .Splits(0).DisplayColumns(15).Visible = False ' Hidden OOS columns
            .Splits(0).DisplayColumns(16).Visible = False ' Hidden OOS columns
            .Splits(0).DisplayColumns(17).Visible = False


            ' Widths are 80 for columns 1–2, 30 for the five hotel columns 3–7, and 50 for columns
            ' 8–14.
            .Splits(0).DisplayColumns(1).Width = 80
            .Splits(0).DisplayColumns(2).Width = 80
            .Splits(0).DisplayColumns(3).Width = 30
            .Splits(0).DisplayColumns(4).Width = 30
            .Splits(0).DisplayColumns(5).Width = 30
            .Splits(0).DisplayColumns(6).Width = 30
            .Splits(0).DisplayColumns(7).Width = 30
            .Splits(0).DisplayColumns(8).Width = 50
            .Splits(0).DisplayColumns(9).Width = 50
            .Splits(0).DisplayColumns(10).Width = 50
            .Splits(0).DisplayColumns(11).Width = 50
            .Splits(0).DisplayColumns(12).Width = 50
            .Splits(0).DisplayColumns(13).Width = 50
            .Splits(0).DisplayColumns(14).Width = 50
            .Splits(0).DisplayColumns(15).Width = 70
            .Splits(0).DisplayColumns(16).Width = 50

            .Splits(0).DisplayColumns(0).AllowSizing = False
            .Splits(0).DisplayColumns(1).AllowSizing = False
            .Splits(0).DisplayColumns(2).AllowSizing = False
            .Splits(0).DisplayColumns(3).AllowSizing = False
            .Splits(0).DisplayColumns(4).AllowSizing = False
            .Splits(0).DisplayColumns(5).AllowSizing = False
            .Splits(0).DisplayColumns(6).AllowSizing = False
            .Splits(0).DisplayColumns(7).AllowSizing = False
            .Splits(0).DisplayColumns(8).AllowSizing = False
            .Splits(0).DisplayColumns(9).AllowSizing = False
            .Splits(0).DisplayColumns(10).AllowSizing = False
            .Splits(0).DisplayColumns(11).AllowSizing = False
            .Splits(0).DisplayColumns(12).AllowSizing = False
            .Splits(0).DisplayColumns(13).AllowSizing = False
            .Splits(0).DisplayColumns(14).AllowSizing = False
            .Splits(0).DisplayColumns(15).AllowSizing = False
            .Splits(0).DisplayColumns(16).AllowSizing = False
            .Splits(0).DisplayColumns(17).AllowSizing = False

            .Splits(0).DisplayColumns(1).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(2).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(3).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(8).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(9).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(15).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(16).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center

            ' DropDownList limits these columns to their value lists, so no free text can be
            ' typed. Column 2 gets the same setting further down, while columns 1 and 16 stay
            ' free-entry.
            .Splits(0).DisplayColumns(3).DropDownList = True
            .Splits(0).DisplayColumns(4).DropDownList = True
            .Splits(0).DisplayColumns(5).DropDownList = True
            .Splits(0).DisplayColumns(6).DropDownList = True
            .Splits(0).DisplayColumns(7).DropDownList = True
            .Splits(0).DisplayColumns(8).DropDownList = True
            .Splits(0).DisplayColumns(9).DropDownList = True
            .Splits(0).DisplayColumns(15).DropDownList = True
            .Splits(0).DisplayColumns(10).DropDownList = True
            .Splits(0).DisplayColumns(11).DropDownList = True
            .Splits(0).DisplayColumns(12).DropDownList = True
            .Splits(0).DisplayColumns(13).DropDownList = True
            .Splits(0).DisplayColumns(14).DropDownList = True

            ' Columns 3–7 and 10–14 are given empty captions below, so only the remaining columns
            ' carry two-line headings.
            .Columns(1).Caption = m_sMsg_Caption_OTB & vbCrLf & m_sMsg_Caption_Occ

            .Splits(0).DisplayColumns(2).DropDownList = True
            .Columns(2).Caption = m_sMsg_Caption_Estimated & vbCrLf & m_sMsg_Caption_Occ_Level
            ' Stored occupancy levels 1–4 map to the Low, Med and Hi texts and to "S/O". For
            ' example, a stored 2 is shown as the Med text.
            .Columns(2).ValueItems.Presentation = C1.Win.C1TrueDBGrid.PresentationEnum.ComboBox
            .Columns(2).ValueItems.Translate = True
            Dim vl As New C1.Win.C1TrueDBGrid.ValueItem
            vl.DisplayValue = m_sMsg_Grid_Val_Low
            vl.Value = CStr(1)
            .Columns(2).ValueItems.Values.Add(vl)
            Dim vm As New C1.Win.C1TrueDBGrid.ValueItem
            vm.DisplayValue = m_sMsg_Grid_Val_Med
            vm.Value = CStr(2)
            .Columns(2).ValueItems.Values.Add(vm)
            Dim vh As New C1.Win.C1TrueDBGrid.ValueItem
            vh.DisplayValue = m_sMsg_Grid_Val_Hi
            vh.Value = CStr(3)
            .Columns(2).ValueItems.Values.Add(vh)

            Dim vs As New C1.Win.C1TrueDBGrid.ValueItem
            ' "S/O" is a fixed literal, unlike the other three labels, which come from m_sMsg_
            ' strings.
            vs.DisplayValue = "S/O"
            vs.Value = CStr(4)
            .Columns(2).ValueItems.Values.Add(vs)

            ' These five hotel columns carry no caption of their own.
            .Columns(3).Caption = ""
            .Columns(4).Caption = ""
            .Columns(5).Caption = ""
            .Columns(6).Caption = ""
            .Columns(7).Caption = ""

            .Columns(8).Caption = m_sMsg_Caption_AllOr & vbCrLf & m_sMsg_Caption_One
            .Columns(9).Caption = m_sMsg_Caption_Rate & vbCrLf & m_sMsg_Caption_Tier
            .Columns(10).Caption = ""
            .Columns(11).Caption = ""
            .Columns(12).Caption = ""
            .Columns(13).Caption = ""
            .Columns(14).Caption = ""
            .Columns(15).Caption = m_sMsg_Caption_Status 'OOS
            .Columns(16).Caption = "#" & vbCrLf & m_sMsg_Caption_Nights 'Length Of Stay


            .Columns(3).ValueItems.Presentation = C1.Win.C1TrueDBGrid.PresentationEnum.ComboBox
            .Columns(3).ValueItems.Translate = True
            .Columns(4).ValueItems.Presentation = C1.Win.C1TrueDBGrid.PresentationEnum.ComboBox
            .Columns(4).ValueItems.Translate = True
            .Columns(5).ValueItems.Presentation = C1.Win.C1TrueDBGrid.PresentationEnum.ComboBox
            .Columns(5).ValueItems.Translate = True
            .Columns(6).ValueItems.Presentation = C1.Win.C1TrueDBGrid.PresentationEnum.ComboBox
            .Columns(6).ValueItems.Translate = True
            .Columns(7).ValueItems.Presentation = C1.Win.C1TrueDBGrid.PresentationEnum.ComboBox
            .Columns(7).ValueItems.Translate = True
            .Splits(0).ColumnCaptionHeight = 30

            ' Column 8 stores "True" or "False" (from CStr) and shows the All or One text.
            .Columns(8).ValueItems.Presentation = C1.Win.C1TrueDBGrid.PresentationEnum.ComboBox
            .Columns(8).ValueItems.Translate = True
            Dim vi As New C1.Win.C1TrueDBGrid.ValueItem
            grdRateLevelTiering.Columns(8).ValueItems.Values.Add(vi)
            vi.DisplayValue = m_sMsg_Grid_Val_All
            ' Each item here is added to the collection before its values are set; this works
            ' because the collection holds the same object.
            vi.Value = CStr(True)
            Dim vi1 As New C1.Win.C1TrueDBGrid.ValueItem
            grdRateLevelTiering.Columns(8).ValueItems.Values.Add(vi1)
            vi1.DisplayValue = m_sMsg_Grid_Val_One
            vi1.Value = CStr(False)

            ' The status column stores the literal strings "None", "MLOS" and "Soft Close" and
            ' shows localised texts for them. The variable names stand for those entries.
            .Columns(15).ValueItems.Presentation = C1.Win.C1TrueDBGrid.PresentationEnum.ComboBox
            .Columns(15).ValueItems.Translate = True

            Dim License As New C1.Win.C1TrueDBGrid.ValueItem
            grdRateLevelTiering.Columns(15).ValueItems.Values.Add(License)
            License.DisplayValue = m_sMsg_Grid_Val_None
            License.Value = CStr("None")
            Dim MLOS As New C1.Win.C1TrueDBGrid.ValueItem
            grdRateLevelTiering.Columns(15).ValueItems.Values.Add(MLOS)
            MLOS.DisplayValue = m_sMsg_Grid_Val_MLOS
            MLOS.Value = CStr("MLOS")
            Dim SoftClose As New C1.Win.C1TrueDBGrid.ValueItem
            grdRateLevelTiering.Columns(15).ValueItems.Values.Add(SoftClose)
            SoftClose.DisplayValue = m_sMsg_Grid_Val_Soft
            SoftClose.Value = CStr("Soft Close")

            ' The rate level table is fetched once and supplies codes and IDs to all five columns
            ' 10–14.
            Dim dtRateLevels As DataTable = Business.RevMan.GetRateLevel()
            .Columns(9).ValueItems.Presentation = C1.Win.C1TrueDBGrid.PresentationEnum.ComboBox
            .Columns(9).ValueItems.Translate = True
            .Columns(10).ValueItems.Presentation = C1.Win.C1TrueDBGrid.PresentationEnum.ComboBox
            .Columns(10).ValueItems.Translate = True
            .Columns(11).ValueItems.Presentation = C1.Win.C1TrueDBGrid.PresentationEnum.ComboBox
            .Columns(11).ValueItems.Translate = True
            .Columns(12).ValueItems.Presentation = C1.Win.C1TrueDBGrid.PresentationEnum.ComboBox
            .Columns(12).ValueItems.Translate = True
            .Columns(13).ValueItems.Presentation = C1.Win.C1TrueDBGrid.PresentationEnum.ComboBox
            .Columns(13).ValueItems.Translate = True
            .Columns(14).ValueItems.Presentation = C1.Win.C1TrueDBGrid.PresentationEnum.ComboBox
            .Columns(14).ValueItems.Translate = True

            ' One blank item with Value "0" is shared by columns 10–14, so a stored 0 shows as an
            ' empty cell.
            Dim vi1Data As C1.Win.C1TrueDBGrid.ValueItem = New C1.Win.C1TrueDBGrid.ValueItem()
            vi1Data.DisplayValue = ""
            vi1Data.Value = CStr(0)
            grdRateLevelTiering.Columns(10).ValueItems.Values.Add(vi1Data)
            grdRateLevelTiering.Columns(11).ValueItems.Values.Add(vi1Data)
            grdRateLevelTiering.Columns(12).ValueItems.Values.Add(vi1Data)
            grdRateLevelTiering.Columns(13).ValueItems.Values.Add(vi1Data)
            grdRateLevelTiering.Columns(14).ValueItems.Values.Add(vi1Data)
            ' One item per rate level is shared across the five columns, so all of them offer the
            ' same list in the same order.
            For i As Integer = 0 To dtRateLevels.Rows.Count - 1
                ' Rows whose CodeVM is "A" are left out. Under Option Compare Text a lowercase "a"
                ' is left out too.
                If Not dtRateLevels.Rows(i)("CodeVM") = "A" Then
                    ' The same object is added to all five columns, and every assignment writes
                    ' the same code and ID. For example, RateLevelID 7 with code "B" is stored as
                    ' "7" and shown as "B".
                    vi1Data = New C1.Win.C1TrueDBGrid.ValueItem()
                    grdRateLevelTiering.Columns(10).ValueItems.Values.Add(vi1Data)
                    vi1Data.DisplayValue = dtRateLevels.Rows(i)("CodeVM")
                    vi1Data.Value = CStr(dtRateLevels.Rows(i)("RateLevelID"))
                    grdRateLevelTiering.Columns(11).ValueItems.Values.Add(vi1Data)
                    vi1Data.DisplayValue = dtRateLevels.Rows(i)("CodeVM")
                    vi1Data.Value = CStr(dtRateLevels.Rows(i)("RateLevelID"))
                    grdRateLevelTiering.Columns(12).ValueItems.Values.Add(vi1Data)
                    vi1Data.DisplayValue = dtRateLevels.Rows(i)("CodeVM")
                    vi1Data.Value = CStr(dtRateLevels.Rows(i)("RateLevelID"))
                    grdRateLevelTiering.Columns(13).ValueItems.Values.Add(vi1Data)
                    vi1Data.DisplayValue = dtRateLevels.Rows(i)("CodeVM")
                    vi1Data.Value = CStr(dtRateLevels.Rows(i)("RateLevelID"))
                    grdRateLevelTiering.Columns(14).ValueItems.Values.Add(vi1Data)
                    vi1Data.DisplayValue = dtRateLevels.Rows(i)("CodeVM")
                    vi1Data.Value = CStr(dtRateLevels.Rows(i)("RateLevelID"))
                End If
            Next


            ' Builds 11 tier items for the values -1 through 9. Each item stores its number as a
            ' string, for example "3".
            For i As Integer = -1 To 9
                vi1Data = New C1.Win.C1TrueDBGrid.ValueItem()
                grdRateLevelTiering.Columns(9).ValueItems.Values.Add(vi1Data)
                vi1Data.Value = CStr(i)
                ' -1 shows the Scan text and 0 shows the Base text. The values 1–9 show their own
                ' digits, so a stored "5" displays as "5".
                If i = -1 Then
                    vi1Data.DisplayValue = m_sMsg_Grid_Val_Scan
                ElseIf i = 0 Then
                    vi1Data.DisplayValue = m_sMsg_Grid_Val_Base
                Else
                    vi1Data.DisplayValue = i.ToString
                End If
            Next

            ' The hotels are read again here and are used only for the five hotel columns of this
            ' grid.
            Dim dtHotels As DataTable = RevMan.GetHotels(0)

            ' A shared blank first entry is added to columns 3–7 before the hotels, with no Value
            ' assigned here.
            vi1Data = New C1.Win.C1TrueDBGrid.ValueItem()
            grdRateLevelTiering.Columns(3).ValueItems.Values.Add(vi1Data)
            grdRateLevelTiering.Columns(4).ValueItems.Values.Add(vi1Data)
            grdRateLevelTiering.Columns(5).ValueItems.Values.Add(vi1Data)
            grdRateLevelTiering.Columns(6).ValueItems.Values.Add(vi1Data)
            grdRateLevelTiering.Columns(7).ValueItems.Values.Add(vi1Data)
            vi1Data.DisplayValue = ""
            ' One shared item per hotel goes into all five hotel columns, so each column lists the
            ' hotels in the same order.
            For i As Integer = 0 To dtHotels.Rows.Count - 1
                vi1Data = New C1.Win.C1TrueDBGrid.ValueItem()
                grdRateLevelTiering.Columns(3).ValueItems.Values.Add(vi1Data)
                grdRateLevelTiering.Columns(4).ValueItems.Values.Add(vi1Data)
                grdRateLevelTiering.Columns(5).ValueItems.Values.Add(vi1Data)
                grdRateLevelTiering.Columns(6).ValueItems.Values.Add(vi1Data)
                grdRateLevelTiering.Columns(7).ValueItems.Values.Add(vi1Data)
                ' Both the displayed text and the stored value are the hotel ID, so this grid
                ' shows IDs only, without the "ID Name" text used in the competitor combo.
                vi1Data.DisplayValue = CStr(dtHotels.Rows(i)("HotelID"))
                vi1Data.Value = CStr(dtHotels.Rows(i)("HotelID"))
            Next
        End With

    End Sub

End Class
