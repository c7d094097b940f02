Option Compare Text
Option Strict Off
Option Explicit On

Imports BelroVan.Business

Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine

''' <summary>
''' Form that owns both the comparison logic and the display. Every CRS input arrives through public
''' fields rather than constructor arguments, so callers must assign them before Show; Load consumes
''' them at once.
''' </summary>
Public Class frmShowCRSVsPMSGrid
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' User-facing messages are held in public instance fields and read by the methods below
    ''' instead of literals, so any value assigned to one of these fields after construction changes
    ''' what the user sees.
    ''' </summary>
    Public m_sMsg_0x59802aaa_No_Rate_Level_association_data_ As String = "No Rate Level association data available in CRS to update PMS."
    Public m_sMsg_0xe343cd71_Rate_Level_is_not_enabled_so_c As String = "Rate Level is not enabled, so couldnt update Rate Level associations to PMS!"
    Public m_sMsg_0x407fa361_Failed As String = "Failed!"
    Public m_sMsg_0x596f3bc8_Error_while_generating_CRS_Vs_P As String = "Error while generating CRS Vs PMS Discrepancy Report."
    Public m_sMsg_0xbd173613_Error_while_updating_RateLevel_ As String = "Error while updating RateLevel associations,"
    Public m_sMsg_0x35f33380_Please_review_the_discrepancy_r As String = "Please review the discrepancy report."
    Public m_sMsg_0xfa86d93a_No_GTD_indicator_data_available As String = "No GTD indicator data available in CRS to update PMS."
    Public m_sMsg_0x96581a24_Error_while_updating_GTD_indica As String = "Error while updating GTD indicators,"
    Public m_sMsg_0x469926bd_Error_while_comparing_CRS_Vs_PM As String = "Error while comparing CRS Vs PMS Room Type Header Data"
    Public m_sMsg_0x4699dd3d_Error_while_comparing_CRS_Vs_PM As String = "Error while comparing CRS Vs PMS Rate Type Header Data"
    Public m_sMsg_0xef5c4954_Error_while_comparing_CRS_Vs_PM As String = "Error while comparing CRS Vs PMS Rate Plan Room Type Combo Data"
    Public m_sMsg_0xfc6bc605_Error_while_comparing_CRS_Vs_PM As String = "Error while comparing CRS Vs PMS Rate Send GTD Indicator Data"
    Public m_sMsg_0x30b2370e_No_data_available_to_print As String = "No data available to print"
    Public m_sMsg_0xf15a829a_Option_not_available_for_your_L As String = "Option not available for your Login ID!"
    Public m_sMsg_0x151695bf_Please_call_support As String = "Please call support."
    Public m_sMsg_0x7fb902f1_Invalid_User_Rights As String = "Invalid User Rights"
    Public m_sMsg_0xd954de31_Two_Way_interface_is_not_active As String = "Two Way interface is not active!"
    ''' <summary>
    ''' The {0} placeholder is filled with vbNewLine by pbProcess_Click, which splits the
    ''' confirmation prompt over two lines.
    ''' </summary>
    Public m_sMsg_0x4a6e4fc4_This_process_will_update_RateLe As String = "This process will update RateLevel associations & GTD indicators {0} that are not matching with CRS. Do you want to proceed?"
    Public m_sMsg_0x62201ca5_Updated_RateLevels_and_GTD_indi As String = "Updated RateLevels and GTD indicators, will now refresh the discrepancy report."
    Public m_sMsg_0x9c34417d_Error_while_refreshing_the_Disc As String = "Error while refreshing the Discrepancy Report.  Please click refresh button again."

    ''' <summary>
    ''' Grid column captions. In the discrepancy grids the captions with the BW prefix label the
    ''' CRS-side columns and the unprefixed ones label the PMS-side columns. Several captions are
    ''' reused both by the CRS header grids and by the PMS side of the discrepancy grids.
    ''' </summary>
    Public m_sMsg_0x63385271_Sequence_ As String = "Sequence #"
    Public m_sMsg_0x50255f9e_Version As String = "Version"
    Public m_sMsg_0x54355243_Success As String = "Success"
    Public m_sMsg_0x862538a0_PropertyID As String = "PropertyID"
    Public m_sMsg_0x23e45dcd_Hotel_Code As String = "Hotel Code"
    Public m_sMsg_0x000487b5_Name As String = "Name"
    Public m_sMsg_0x05038282_Vendor As String = "Vendor"
    Public m_sMsg_0x43653e61_Bed_Type As String = "Bed Type"
    Public m_sMsg_0x37af0f74_Qualifier As String = "Qualifier"
    Public m_sMsg_0x37e56a35_Meal_Plan As String = "Meal Plan"
    Public m_sMsg_0x8564270d_Short_Desc As String = "Short Desc"
    Public m_sMsg_0xc4733f8c_Min_Adults As String = "Min Adults"
    Public m_sMsg_0xa4733f85_Max_Adults As String = "Max Adults"
    Public m_sMsg_0x46215920_RateCode As String = "RateCode"
    Public m_sMsg_0x56265e78_RateCategory As String = "RateCategory"
    Public m_sMsg_0x621a2068_RateLevel As String = "RateLevel"
    Public m_sMsg_0x46251f75_BaseRateCode As String = "BaseRateCode"
    Public m_sMsg_0xe2460177_BaseRateForStatus As String = "BaseRateForStatus"
    Public m_sMsg_0x53814620_SendRate As String = "SendRate"
    Public m_sMsg_0x040a66d5_Flat As String = "Flat/%"
    Public m_sMsg_0x2e05dc51_InActiveDate As String = "InActiveDate"
    Public m_sMsg_0x62578e67_SendRateToCRS As String = "SendRateToCRS"
    Public m_sMsg_0x675aa255_SendStatusToCRS As String = "SendStatusToCRS"
    Public m_sMsg_0x46206a7b_RatePlan As String = "RatePlan"
    Public m_sMsg_0x99f53e31_Room_Type As String = "Room Type"
    Public m_sMsg_0x9d5da707_Long_Room_Desc As String = "Long Room Desc"
    Public m_sMsg_0x62745971_Rate_Code As String = "Rate Code"
    Public m_sMsg_0x04b7619e_Send_GTD_Indicator As String = "Send GTD Indicator"
    Public m_sMsg_0x43657931_BW_Bed_Type As String = "BW Bed Type"
    Public m_sMsg_0x37ab7a74_BW_Qualifier As String = "BW Qualifier"
    Public m_sMsg_0x37e11f35_BW_Meal_Plan As String = "BW Meal Plan"
    Public m_sMsg_0xa4346f85_BW_Max_Adults As String = "BW Max Adults"
    Public m_sMsg_0x59bb3937_Comments As String = "Comments"
    Public m_sMsg_0x44263aac_Discrepancy As String = "Discrepancy"
    Public m_sMsg_0x82240e73_Group_Flag As String = "Group Flag"
    Public m_sMsg_0x46211e70_BW_RateCode As String = "BW RateCode"
    Public m_sMsg_0x621e5568_BW_RateLevel As String = "BW RateLevel"
    Public m_sMsg_0x540a6692_BW_Flat As String = "BW Flat/%"
    Public m_sMsg_0x53810170_BW_SendRate As String = "BW SendRate"
    Public m_sMsg_0x81053670_BW_SendStatus As String = "BW SendStatus"
    Public m_sMsg_0x81426670_SendStatus As String = "SendStatus"
    Public m_sMsg_0x04f0319e_BW_Send_GTD_Indicator As String = "BW Send GTD Indicator"
    Public m_sMsg_0x49987930_BW_RoomType As String = "BW RoomType"
    Public m_sMsg_0x49983e60_RoomType As String = "RoomType"
    Public m_sMsg_0xb3796a7a_MealPlan As String = "MealPlan"

    ''' <summary>
    ''' Main data source of the report. Print rebuilds it on every call from dtCRSRLMasterInfo,
    ''' using the SequenceNum, PropertyID, HotelCode, HotelName and Vendor columns, and passes it to
    ''' RefreshReports.
    ''' </summary>
    Public DT As DataTable
    ''' <summary>
    ''' CRS header rows. SetupXMLDataGrid binds all five CRS grids only when this table is set, and
    ''' its layout code addresses seven columns by index. Print copies five of its named columns
    ''' into DT.
    ''' </summary>
    Public dtCRSRLMasterInfo As DataTable
    ''' <summary>
    ''' CRS room type headers, read through RTHeaderBedType, RTHeaderQualifier, RTHeaderMealPlan and
    ''' RTHeaderMaxAdults. When this field is Nothing, CompareCRSVsPMSRoomTypeHdrData produces no
    ''' rows.
    ''' </summary>
    Public dtCRSRLRoomTypeHeaders As DataTable
    ''' <summary>
    ''' CRS rate headers, read through RHRateCode, RHRateLevel, RHFlatOrPercentageIndicator,
    ''' RHSendRateToCRS and RHSendStatusToCRS. A null or empty table also blocks the rate-level part
    ''' of Process.
    ''' </summary>
    Public dtCRSRLRateHeaders As DataTable
    ''' <summary>
    ''' CRS rate plan and room type combinations, read through RTCRatePlan, RTCRoomType,
    ''' RTCQualifierCode, RTCMealPlan and RTCFlatOrPercentIndicator.
    ''' </summary>
    Public dtCRSRLRatePlanRoomTypeCombos As DataTable
    ''' <summary>
    ''' CRS GTD indicators per rate code (GTDRateCode, GTDSendIndicator). A null or empty table
    ''' makes Process skip the GTD update with an information message.
    ''' </summary>
    Public dtCRSRLRatePlansGTDChangeHeaders As DataTable

    ''' <summary>
    ''' Set once in Load from TwoWay.GetRateLevelEnabled, and False if that call throws. When True,
    ''' rate headers are compared on RateLevel and the send-rate and send-status fields are ignored.
    ''' When False it is the other way round, and the rate-level update in Process is refused.
    ''' </summary>
    Private mblnRateLevelEnabled As Boolean
    ''' <summary>
    ''' The comparison tables are created empty here, so they are never Nothing. Each Compare method
    ''' treats Columns.Count = 0 as its first run and builds the schema, and on later runs only
    ''' clears the rows. They persist between refreshes and feed Print, the report and both apply
    ''' methods.
    ''' </summary>
    Private dtCompareRT As New DataTable
    Private dtCompareRate As New DataTable
    Private dtCompareRatePlanRT As New DataTable
    Private dtCompareRateSendGTD As New DataTable

    ''' <summary>
    ''' Screen position that Load applies. It defaults to the top-left corner of the screen.
    ''' </summary>
    Private m_StartLoc As New System.Drawing.Point(0, 0)

    ''' <summary>
    ''' Translation runs after InitializeComponent, once the designer-created controls exist and can
    ''' be handed to TranslateForm along with the form.
    ''' </summary>
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        '**********************************************************
        '****** Translate form to current language - BEGIN
        '**********************************************************
        Call Globals.Translate.TranslateForm(Me)
        '**********************************************************
        '****** Translate form to current language - END
        '**********************************************************

        ' Add any initialization after the InitializeComponent() call.
    End Sub
    ''' <summary>
    ''' Only Load reads the backing field, so the value must be set before the form is shown.
    ''' Setting it later does not move an open form.
    ''' </summary>
    Public Property StartingLoc() As System.Drawing.Point
        Get
            StartingLoc = m_StartLoc
        End Get
        Set(ByVal Value As System.Drawing.Point)
            m_StartLoc = Value
        End Set
    End Property
    ''' <summary>
    ''' Renders the report from one header table and four comparison tables. The caller decides
    ''' whether those tables hold every comparison row or only the flagged ones. The main report is
    ''' fetched through ReportFactory, each subreport is bound by its embedded file name, and the
    ''' ShowComboRpt parameter is set before the document is given to the viewer. There is no error
    ''' handler here, so a missing subreport name or a data-binding failure propagates to Print's
    ''' caller, which shows the message.
    ''' </summary>
    Public Sub RefreshReports(ByVal DT As DataTable, ByVal dtRT As DataTable, ByVal dtRate As DataTable, ByVal dtRatePlanRT As DataTable, ByVal dtRateSendGTD As DataTable)
        Dim RpDoc As ReportDocument = ReportFactory.Get("CheckCompareMain", False, False)
        Cursor.Current = Cursors.WaitCursor
        '---to load a new report, we must clear the old report from the crviewer
        m_CrystalViewer.ReportSource = Nothing
        ' The viewer stays hidden while the new document is bound, and is shown again only after
        ' the source, zoom and first page are set.
        m_CrystalViewer.Visible = False

        ' These names must equal the subreport names inside the CheckCompareMain report.
        ' OpenSubreport throws for an unknown name, which aborts the whole render.
        Dim strTWRTSubReport As String = "CheckCompareRTDiscrepancy.rpt"
        Dim strTWRateHdrSubReport As String = "CheckCompareRateDiscrepancy.rpt"
        Dim strRatePlanRTSubReport As String = "CheckCompareRateComboDiscrepancy.rpt"
        Dim strSendGTDSubReport As String = "CheckCompareSendGTDDiscrepancy.rpt"

        ' The main section is bound to the hotel header table, and each subreport then gets its
        ' own comparison table.
        RpDoc.SetDataSource(DT)

        RpDoc.OpenSubreport(strTWRTSubReport).SetDataSource(dtRT)
        RpDoc.OpenSubreport(strTWRateHdrSubReport).SetDataSource(dtRate)
        RpDoc.OpenSubreport(strRatePlanRTSubReport).SetDataSource(dtRatePlanRT)
        RpDoc.OpenSubreport(strSendGTDSubReport).SetDataSource(dtRateSendGTD)

        ' ShowComboRpt is True only when the combo table has at least one row. In filtered mode,
        ' when every rate plan and room type combination matched, the filtered copy has zero rows
        ' and the report receives False.
        If (dtRatePlanRT IsNot Nothing) AndAlso dtRatePlanRT.Rows.Count > 0 Then
            RpDoc.SetParameterValue("ShowComboRpt", True)
        Else
            RpDoc.SetParameterValue("ShowComboRpt", False)
        End If

        ' Hiding the warning label and sending it behind the other controls keeps it from covering
        ' the viewer once the report is shown.
        lblWarning.Visible = False
        lblWarning.SendToBack()

        m_CrystalViewer.ReportSource = RpDoc

        m_CrystalViewer.Zoom(1)
        m_CrystalViewer.Visible = True
        m_CrystalViewer.Enabled = True
        m_CrystalViewer.ShowFirstPage()
        m_CrystalViewer.Refresh()

        ' Walks the viewer's child controls in order. Each control before the first PageView is
        ' hidden. At the PageView, the first child whose TabPages collection is not empty has its
        ' first tab renamed, and the walk stops, so controls after the PageView keep their
        ' visibility. Each child of the PageView is cast to TabControl; a child of any other type
        ' throws InvalidCastException.
        Dim i As Integer = 0
        Dim cntr As Integer = 0
        For i = 0 To m_CrystalViewer.Controls.Count - 1
            If TypeOf m_CrystalViewer.Controls(i) Is CrystalDecisions.Windows.Forms.PageView Then
                For cntr = 0 To m_CrystalViewer.Controls(i).Controls.Count - 1
                    If DirectCast(m_CrystalViewer.Controls(i).Controls(cntr), TabControl).TabPages.Count > 0 Then
                        DirectCast(m_CrystalViewer.Controls(i).Controls(cntr), TabControl).TabPages(0).Text = "CRS vs PMS Data Comparison"
                        Exit For
                    End If
                Next
                Exit For
            Else
                m_CrystalViewer.Controls(i).Visible = False
            End If
        Next

        ' The cursor is reset only on normal completion. When an exception escapes, the caller's
        ' own Cursors.Default call restores it.
        Cursor.Current = Cursors.Arrow
    End Sub

    ''' <summary>
    ''' The order matters. The rate-level flag must be known before pbPrint_Click runs, because
    ''' CompareCRSVsPMSRateHdrData chooses its compared fields from it. The CRS grids are bound
    ''' before the comparison, so a failure in the comparison still leaves them filled.
    ''' </summary>
    Private Sub frmShowCRSVsPMSGrid_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Location = m_StartLoc
        Cursor.Current = Cursors.WaitCursor

        Try
            ' Any failure to read the setting is treated as "rate level disabled". The send-rate
            ' and send-status comparison then applies, and Process refuses the rate-level update.
            mblnRateLevelEnabled = TwoWay.GetRateLevelEnabled
        Catch ex As Exception
            mblnRateLevelEnabled = False
        End Try

        Try
            ' Grid layout errors are swallowed so that the comparison and the report still run. A
            ' failure part-way leaves the later grids unformatted or unbound.
            Call SetupXMLDataGrid()
        Catch ex As Exception

        End Try

        Try
            ' The refresh handler is called directly with no sender. It catches errors per step,
            ' so this handler only sees what escapes those catches.
            Call pbPrint_Click(Nothing, Nothing)
        Catch ex As Exception
            MsgBox(m_sMsg_0x596f3bc8_Error_while_generating_CRS_Vs_P)
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Binds the five CRS input tables to read-only grids and sets alignment, width and caption by
    ''' column position. The positions must match the column order of the tables the caller
    ''' supplies. For example, grdRateHeader addresses nine columns (0 to 8), and a table with fewer
    ''' columns throws an index error that stops the rest of this method. Nothing is bound when
    ''' dtCRSRLMasterInfo is Nothing, even if the other tables are set.
    ''' </summary>
    Private Sub SetupXMLDataGrid()
        Dim iCol As Integer
        If dtCRSRLMasterInfo IsNot Nothing Then
            With Me.grdHeaderInfo
                .DataSource = dtCRSRLMasterInfo
                .AllowEditing = False

                ' TextAlignFixed centres the header cell of every column. The per-column TextAlign
                ' lines that follow set only the alignment of the data cells.
                For iCol = 0 To .Cols.Count - 1
                    .Cols(iCol).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                Next iCol

                .Cols(0).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter    'Seq #
                .Cols(1).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter    'Version
                .Cols(2).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter      'Success
                .Cols(3).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter    'Property ID
                .Cols(4).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter    'Hotel Code
                .Cols(5).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter      'Name
                .Cols(6).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter      'Vendor

                .Cols(0).Width = 81
                .Cols(1).Width = 52
                .Cols(2).Width = 250
                .Cols(3).Width = 75
                .Cols(4).Width = 85
                .Cols(5).Width = 150
                .Cols(6).Width = 150

                .Cols(0).Caption = m_sMsg_0x63385271_Sequence_
                .Cols(1).Caption = m_sMsg_0x50255f9e_Version
                .Cols(2).Caption = m_sMsg_0x54355243_Success
                .Cols(3).Caption = m_sMsg_0x862538a0_PropertyID
                .Cols(4).Caption = m_sMsg_0x23e45dcd_Hotel_Code
                .Cols(5).Caption = m_sMsg_0x000487b5_Name
                .Cols(6).Caption = m_sMsg_0x05038282_Vendor

                Call PaintGrid(grdHeaderInfo, 0, 0, 0, grdHeaderInfo.Cols.Count - 1, -1, -1, -1, -1)
                .SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
            End With

            ' The room type header grid is bound regardless of whether dtCRSRoomTypeHeaders is
            ' set, so a Nothing table fails at the first column access below.
            With Me.grdRTHeaders
                .DataSource = dtCRSRLRoomTypeHeaders
                .AllowEditing = False

                For iCol = 0 To .Cols.Count - 1
                    .Cols(iCol).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                Next iCol

                .Cols(0).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter      'BedType
                .Cols(1).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter      'Qual
                .Cols(2).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter    'MealPlans
                .Cols(3).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter      'ShortDesc
                .Cols(4).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter    'MinAdults
                .Cols(5).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter    'MaxAdults

                .Cols(0).Width = 100
                .Cols(1).Width = 100
                .Cols(2).Width = 100
                .Cols(3).Width = 150
                .Cols(4).Width = 75
                .Cols(5).Width = 75

                .Cols(0).Caption = m_sMsg_0x43653e61_Bed_Type
                .Cols(1).Caption = m_sMsg_0x37af0f74_Qualifier
                .Cols(2).Caption = m_sMsg_0x37e56a35_Meal_Plan
                .Cols(3).Caption = m_sMsg_0x8564270d_Short_Desc
                .Cols(4).Caption = m_sMsg_0xc4733f8c_Min_Adults
                .Cols(5).Caption = m_sMsg_0xa4733f85_Max_Adults

                Call PaintGrid(grdRTHeaders, 0, 0, 0, grdRTHeaders.Cols.Count - 1, -1, -1, -1, -1)
                .SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
            End With

            ' This grid receives nine captions and widths, one more than the alignments set above,
            ' so column 8 keeps the grid's default data alignment.
            With Me.grdRateHeader
                .DataSource = dtCRSRLRateHeaders
                .AllowEditing = False

                For iCol = 0 To .Cols.Count - 1
                    .Cols(iCol).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                Next iCol

                .Cols(0).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter       'RateCode
                .Cols(1).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter       'RateCategory
                .Cols(2).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter     'RateLevel
                .Cols(3).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter        'BaseRateCode
                .Cols(4).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter      'BaseRateForStatus
                .Cols(5).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter     'Flat
                .Cols(6).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter     'InActiveDate
                .Cols(7).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter     'SendRate

                .Cols(0).Caption = m_sMsg_0x46215920_RateCode
                .Cols(1).Caption = m_sMsg_0x56265e78_RateCategory
                .Cols(2).Caption = m_sMsg_0x621a2068_RateLevel
                .Cols(3).Caption = m_sMsg_0x46251f75_BaseRateCode
                .Cols(4).Caption = m_sMsg_0xe2460177_BaseRateForStatus
                .Cols(5).Caption = m_sMsg_0x040a66d5_Flat
                .Cols(6).Caption = m_sMsg_0x2e05dc51_InActiveDate
                .Cols(7).Caption = m_sMsg_0x62578e67_SendRateToCRS
                .Cols(8).Caption = m_sMsg_0x675aa255_SendStatusToCRS

                .Cols(0).Width = 70
                .Cols(1).Width = 89
                .Cols(2).Width = 75
                .Cols(3).Width = 96
                .Cols(4).Width = 126
                .Cols(5).Width = 65
                .Cols(6).Width = 92
                .Cols(7).Width = 102
                .Cols(8).Width = 117

                Call PaintGrid(grdRateHeader, 0, 0, 0, grdRateHeader.Cols.Count - 1, -1, -1, -1, -1)
                .SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
            End With

            With Me.grdRatePlanRTCombos
                .DataSource = dtCRSRLRatePlanRoomTypeCombos
                .AllowEditing = False

                For iCol = 0 To .Cols.Count - 1
                    .Cols(iCol).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                Next iCol

                .Cols(0).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter       'RatePlan
                .Cols(1).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter     'RatePlan Flat
                .Cols(2).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter       'RoomType
                .Cols(3).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter       'Qualifier
                .Cols(4).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter       'MealPlan
                .Cols(5).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter       'LongRoomDesc

                .Cols(0).Caption = m_sMsg_0x46206a7b_RatePlan
                .Cols(1).Caption = m_sMsg_0x040a66d5_Flat
                .Cols(2).Caption = m_sMsg_0x99f53e31_Room_Type
                .Cols(3).Caption = m_sMsg_0x37af0f74_Qualifier
                .Cols(4).Caption = m_sMsg_0x37e56a35_Meal_Plan
                .Cols(5).Caption = m_sMsg_0x9d5da707_Long_Room_Desc

                .Cols(0).Width = 70
                .Cols(1).Width = 65
                .Cols(2).Width = 100
                .Cols(3).Width = 100
                .Cols(4).Width = 100
                .Cols(5).Width = 350

                ' Column 1 shows numeric values with two decimals; for example 10 is displayed as
                ' 10.00.
                .Cols(1).Format = "0.00"

                Call PaintGrid(grdRatePlanRTCombos, 0, 0, 0, grdRatePlanRTCombos.Cols.Count - 1, -1, -1, -1, -1)
                .SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
            End With

            ' The GTD grid sets no widths, so both of its columns keep the grid's default sizes.
            With Me.grdRatePlanGTDChgHdr
                .DataSource = dtCRSRLRatePlansGTDChangeHeaders
                .AllowEditing = False

                For iCol = 0 To .Cols.Count - 1
                    .Cols(iCol).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                Next iCol

                .Cols(0).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter       'RateCode
                .Cols(1).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter     'SendGTDIndicator

                .Cols(0).Caption = m_sMsg_0x62745971_Rate_Code
                .Cols(1).Caption = m_sMsg_0x04b7619e_Send_GTD_Indicator

                Call PaintGrid(grdRatePlanGTDChgHdr, 0, 0, 0, grdRatePlanGTDChgHdr.Cols.Count - 1, -1, -1, -1, -1)
                .SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
            End With
        End If
    End Sub

    ''' <summary>
    ''' Compares each CRS room type header with the PMS rows in TW_RoomType that have the same bed
    ''' type and qualifier, and checks meal plan and maximum adults. Each PMS match adds one row
    ''' marked Matching or Not Matching. A CRS header with no match adds one Missing row, and one
    ''' that failed while building adds a Compare Error row. The table is then bound to
    ''' grdRTHdrDiscrepancy and the rows are coloured by DiscrepancyFlag.
    ''' </summary>
    Private Sub CompareCRSVsPMSRoomTypeHdrData()
        Dim editRow As DataRow
        Dim dr As DataRow
        Dim drs() As DataRow

        Dim bNotMatching As Boolean = False
        Dim NewDataRow As DataRow
        Dim bPMSRTMissing As Boolean = False
        Dim bCompareError As Boolean = False
        Dim dtPMS As DataTable

        If dtCRSRLRoomTypeHeaders IsNot Nothing Then
            ' PMS room types are queried fresh on every call, so each refresh reflects the
            ' database as it is at that moment.
            dtPMS = Globals.SQLServer.ExecSQLReturnDT("Select * from TW_RoomType order by TW_RoomType", "TW_RoomType")

            ' The order in which columns are added here fixes the grid column indices used when
            ' binding below: 0 to 3 CRS, 4 to 7 PMS, 8 Comments, 9 DiscrepancyFlag, 10 GrpFlag.
            If dtCompareRT Is Nothing OrElse dtCompareRT.Columns.Count = 0 Then
                dtCompareRT.TableName = "CompareRoomTypeHeaders"
                dtCompareRT.Columns.Add("CRSBedType", GetType(String))
                dtCompareRT.Columns.Add("CRSQualifier", GetType(String))
                dtCompareRT.Columns.Add("CRSMealPlan", GetType(String))
                ' The max-adults columns are Short. A value outside the Int16 range throws when it
                ' is assigned, and that CRS row then ends up as a Compare Error row.
                dtCompareRT.Columns.Add("CRSMaxAdults", GetType(Short))

                dtCompareRT.Columns.Add("PMSBedType", GetType(String))
                dtCompareRT.Columns.Add("PMSQualifier", GetType(String))
                dtCompareRT.Columns.Add("PMSMealPlan", GetType(String))
                dtCompareRT.Columns.Add("PMSMaxAdults", GetType(Short))

                dtCompareRT.Columns.Add("Comments", GetType(String))
                dtCompareRT.Columns.Add("DiscrepancyFlag", GetType(Boolean))
                dtCompareRT.Columns.Add("GrpFlag", GetType(Boolean))
            Else
                ' On a repeat run the grid is detached and emptied before rows are rebuilt, and it
                ' is bound to the refilled table again at the end of this method.
                dtCompareRT.Rows.Clear()
                grdRTHdrDiscrepancy.Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
                grdRTHdrDiscrepancy.DataSource = Nothing
            End If

            ' The three flags are reset for each CRS header, so a missing or failed header never
            ' affects the next one.
            For Each editRow In dtCRSRLRoomTypeHeaders.Rows
                Try
                    bPMSRTMissing = False
                    bNotMatching = False
                    bCompareError = False

                    If dtPMS IsNot Nothing AndAlso dtPMS.Rows.Count > 0 Then
                        ' The trimmed CRS values are embedded in a DataTable filter expression.
                        ' For example, a bed type of "KNG " with qualifier "A" becomes
                        ' TW_RoomType='KNG' and RoomQualifier='A'. A value containing a single
                        ' quote makes the expression invalid; Select then throws, and the outer
                        ' Catch reports the header as Missing.
                        drs = dtPMS.Select("TW_RoomType='" & Trim(editRow("RTHeaderBedType")) & "' and RoomQualifier='" & Trim(editRow("RTHeaderQualifier")) & "'")

                        If drs IsNot Nothing AndAlso drs.Length > 0 Then
                            For Each dr In drs
                                Try
                                    ' A header counts as not matching when the meal code or the
                                    ' maximum adults differ. With Option Compare Text, "bb"
                                    ' against "BB" still matches. A null MaxAdults makes CInt
                                    ' throw, and the Catch below marks the row Not Matching
                                    ' instead of stopping the loop.
                                    If (Trim(dr("MealCode")) <> Trim(editRow("RTHeaderMealPlan"))) _
                                        OrElse (CInt(dr("MaxAdults")) <> CInt(editRow("RTHeaderMaxAdults"))) Then
                                        bNotMatching = True
                                    End If
                                Catch exD As Exception
                                    bNotMatching = True
                                End Try

                                Try
                                    ' One comparison row is added per PMS match, so a CRS header
                                    ' that matches two PMS rows appears twice. Null CRS and PMS
                                    ' text becomes "", and a null max-adults value stays DBNull.
                                    NewDataRow = dtCompareRT.NewRow
                                    If editRow("RTHeaderBedType") Is Nothing OrElse editRow("RTHeaderBedType") Is System.DBNull.Value Then
                                        NewDataRow("CRSBedType") = ""
                                    Else
                                        NewDataRow("CRSBedType") = CStr(editRow("RTHeaderBedType"))
                                    End If

                                    If editRow("RTHeaderQualifier") Is Nothing OrElse editRow("RTHeaderQualifier") Is System.DBNull.Value Then
                                        NewDataRow("CRSQualifier") = ""
                                    Else
                                        NewDataRow("CRSQualifier") = CStr(editRow("RTHeaderQualifier"))
                                    End If

                                    If editRow("RTHeaderMealPlan") Is Nothing OrElse editRow("RTHeaderMealPlan") Is DBNull.Value Then
                                        NewDataRow("CRSMealPlan") = ""
                                    Else
                                        NewDataRow("CRSMealPlan") = CStr(editRow("RTHeaderMealPlan"))
                                    End If

                                    If editRow("RTHeaderMaxAdults") Is Nothing OrElse editRow("RTHeaderMaxAdults") Is DBNull.Value Then
                                        NewDataRow("CRSMaxAdults") = DBNull.Value
                                    Else
                                        NewDataRow("CRSMaxAdults") = CInt(editRow("RTHeaderMaxAdults"))
                                    End If

                                    If dr("TW_RoomType") Is Nothing OrElse dr("TW_RoomType") Is System.DBNull.Value Then
                                        NewDataRow("PMSBedType") = ""
                                    Else
                                        NewDataRow("PMSBedType") = CStr(dr("TW_RoomType"))
                                    End If

                                    If dr("RoomQualifier") Is Nothing OrElse dr("RoomQualifier") Is System.DBNull.Value Then
                                        NewDataRow("PMSQualifier") = ""
                                    Else
                                        NewDataRow("PMSQualifier") = CStr(dr("RoomQualifier"))
                                    End If

                                    If dr("MealCode") Is Nothing OrElse dr("MealCode") Is DBNull.Value Then
                                        NewDataRow("PMSMealPlan") = ""
                                    Else
                                        NewDataRow("PMSMealPlan") = CStr(dr("MealCode"))
                                    End If

                                    If dr("MaxAdults") Is Nothing OrElse dr("MaxAdults") Is DBNull.Value Then
                                        NewDataRow("PMSMaxAdults") = DBNull.Value
                                    Else
                                        NewDataRow("PMSMaxAdults") = CInt(dr("MaxAdults"))
                                    End If

                                    ' Comments and DiscrepancyFlag are always set together. Print
                                    ' filters on DiscrepancyFlag, while the apply methods select
                                    ' rows by the text "Not Matching" in Comments, so both must
                                    ' stay in step.
                                    If bNotMatching Then
                                        NewDataRow("Comments") = "*** Not Matching ***"
                                        NewDataRow("DiscrepancyFlag") = True
                                    Else
                                        NewDataRow("Comments") = "Matching"
                                        NewDataRow("DiscrepancyFlag") = False
                                    End If

                                    dtCompareRT.Rows.Add(NewDataRow)

                                Catch ex As Exception
                                    ' A failure here drops the partly filled row, because it was
                                    ' never added. After the loop, a single Compare Error row is
                                    ' written for the whole CRS header instead.
                                    bCompareError = True
                                End Try
                            Next
                        Else
                            ' No PMS row has this bed type and qualifier, so the header is
                            ' reported as Missing.
                            bPMSRTMissing = True
                        End If
                    Else
                        bPMSRTMissing = True
                    End If
                Catch ex As Exception
                    ' Any exception during the lookup itself, such as an invalid filter, is
                    ' reported as Missing rather than as Compare Error.
                    bPMSRTMissing = True
                End Try

                ' Adds the fallback row that carries only CRS values, with empty PMS columns.
                ' Compare Error takes precedence over Missing in Comments, and both set
                ' DiscrepancyFlag so the row is printed in filtered mode. A header whose PMS
                ' matches partly succeeded keeps its good rows and gains this extra row.
                Try
                    If bPMSRTMissing OrElse bCompareError Then
                        NewDataRow = dtCompareRT.NewRow
                        If editRow("RTHeaderBedType") Is Nothing OrElse editRow("RTHeaderBedType") Is DBNull.Value Then
                            NewDataRow("CRSBedType") = ""
                        Else
                            NewDataRow("CRSBedType") = CStr(editRow("RTHeaderBedType"))
                        End If

                        If editRow("RTHeaderQualifier") Is Nothing OrElse editRow("RTHeaderQualifier") Is DBNull.Value Then
                            NewDataRow("CRSQualifier") = ""
                        Else
                            NewDataRow("CRSQualifier") = CStr(editRow("RTHeaderQualifier"))
                        End If

                        If editRow("RTHeaderMealPlan") Is Nothing OrElse editRow("RTHeaderMealPlan") Is System.DBNull.Value Then
                            NewDataRow("CRSMealPlan") = ""
                        Else
                            NewDataRow("CRSMealPlan") = CStr(editRow("RTHeaderMealPlan"))
                        End If

                        If editRow("RTHeaderMaxAdults") Is Nothing OrElse editRow("RTHeaderMaxAdults") Is DBNull.Value Then
                            NewDataRow("CRSMaxAdults") = DBNull.Value
                        Else
                            NewDataRow("CRSMaxAdults") = CInt(editRow("RTHeaderMaxAdults"))
                        End If

                        NewDataRow("PMSBedType") = ""
                        NewDataRow("PMSQualifier") = ""
                        NewDataRow("PMSMealPlan") = ""
                        NewDataRow("PMSMaxAdults") = DBNull.Value

                        If bCompareError Then
                            NewDataRow("Comments") = "*** Compare Error ***"
                        Else
                            NewDataRow("Comments") = "*** Missing ***"
                        End If
                        NewDataRow("DiscrepancyFlag") = True
                        dtCompareRT.Rows.Add(NewDataRow)
                    End If
                Catch ex As Exception
                    ' If even the fallback row fails, a minimal row is still added.
                    ' Convert.ToString turns DBNull into "", and the max-adults columns are left
                    ' unset.
                    NewDataRow = dtCompareRT.NewRow
                    NewDataRow("CRSBedType") = Convert.ToString(editRow("RTHeaderBedType"))
                    NewDataRow("CRSQualifier") = Convert.ToString(editRow("RTHeaderQualifier"))
                    NewDataRow("CRSMealPlan") = Convert.ToString(editRow("RTHeaderMealPlan"))
                    NewDataRow("Comments") = "*** Compare Error ***"
                    NewDataRow("DiscrepancyFlag") = True
                    dtCompareRT.Rows.Add(NewDataRow)
                End Try

            Next 'editrow
        End If

        ' Bind the data table to grid
        With Me.grdRTHdrDiscrepancy
            ' Captions and widths are applied by position after binding, and must follow the
            ' column order defined above. The hidden columns 9 and 10 keep DiscrepancyFlag and
            ' GrpFlag out of view while leaving them in the data.
            .Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
            .DataSource = dtCompareRT
            .DataMember = "CompareRoomTypeHeaders"
            .Cols(0).Width = 82  ' Bed Type
            .Cols(1).Width = 80 ' Qualifier
            .Cols(2).Width = 85 ' Meal Plan
            .Cols(3).Width = 95 ' MaxAdults
            .Cols(4).Width = 60 ' Bed Type -PMS
            .Cols(5).Width = 60 ' Qualifier -PMS
            .Cols(6).Width = 60 ' Meal Plan -PMS
            .Cols(7).Width = 75 ' MaxAdults-PMS
            .Cols(8).Width = 125 ' Comments
            .Cols(9).Width = 72 ' Discrep
            .Cols(0).Caption = m_sMsg_0x43657931_BW_Bed_Type
            .Cols(1).Caption = m_sMsg_0x37ab7a74_BW_Qualifier
            .Cols(2).Caption = m_sMsg_0x37e11f35_BW_Meal_Plan
            .Cols(3).Caption = m_sMsg_0xa4346f85_BW_Max_Adults
            .Cols(4).Caption = m_sMsg_0x43653e61_Bed_Type
            .Cols(5).Caption = m_sMsg_0x37af0f74_Qualifier
            .Cols(6).Caption = m_sMsg_0x37e56a35_Meal_Plan
            .Cols(7).Caption = m_sMsg_0xa4733f85_Max_Adults
            .Cols(8).Caption = m_sMsg_0x59bb3937_Comments
            .Cols(9).Caption = m_sMsg_0x44263aac_Discrepancy
            .Cols(10).Caption = m_sMsg_0x82240e73_Group_Flag
            .AllowEditing = False
            .Cols(9).Visible = False
            .Cols(10).Visible = False

            For col As Integer = 0 To .Cols.Count - 1
                .Cols(col).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                .Cols(col).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            Next

            Call PaintGrid(grdRTHdrDiscrepancy, 0, 0, 0, grdRTHdrDiscrepancy.Cols.Count - 1, -1, -1, -1, -1)
            ' Users may sort on one column at a time. The colouring applied in SetRowStyles pairs
            ' grid rows with table rows by position at the moment it runs.
            .AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.SingleColumn
            .ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.Both
            .SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
            ' Colouring must come after binding, because SetRowStyles addresses grid rows that
            ' exist only once the data source is set.
            SetRowStyles(grdRTHdrDiscrepancy, dtCompareRT)
        End With
    End Sub

    ''' <summary>
    ''' Compares CRS rate headers with PMS rate header data from TwoWay.GetTWRateHeaderData, matched
    ''' on PlanCode. The flat or percentage indicator is always compared. The rate level is compared
    ''' only when rate level is enabled, and the send-rate and send-status flags only when it is
    ''' not. Output rows follow the same Matching, Not Matching, Missing and Compare Error scheme as
    ''' the room type comparison, and are bound to grdRateHdrDiscrepancy.
    ''' </summary>
    Private Sub CompareCRSVsPMSRateHdrData()
        Dim editRow As DataRow
        Dim dtPMS As DataTable
        Dim dr As DataRow
        Dim drs() As DataRow
        Dim bNotMatching As Boolean = False
        Dim NewDataRow As DataRow
        Dim bPMSPlanCodeMissing As Boolean
        Dim bCompareError As Boolean

        If dtCRSRLRateHeaders IsNot Nothing Then
            dtPMS = TwoWay.GetTWRateHeaderData

            If dtCompareRate Is Nothing OrElse dtCompareRate.Columns.Count = 0 Then
                dtCompareRate.TableName = "CompareRateHeaders"
                dtCompareRate.Columns.Add("CRSRateCode", GetType(String))
                dtCompareRate.Columns.Add("CRSRateLevel", GetType(String))
                dtCompareRate.Columns.Add("CRSFlatIndicator", GetType(String))
                dtCompareRate.Columns.Add("CRSSendRateToCRS", GetType(String))
                dtCompareRate.Columns.Add("CRSSendStatusToCRS", GetType(String))

                dtCompareRate.Columns.Add("PMSRateCode", GetType(String))
                dtCompareRate.Columns.Add("PMSRateLevel", GetType(String))
                dtCompareRate.Columns.Add("PMSFlatIndicator", GetType(String))
                dtCompareRate.Columns.Add("PMSSendRateToCRS", GetType(String))
                dtCompareRate.Columns.Add("PMSSendStatusToCRS", GetType(String))

                dtCompareRate.Columns.Add("Comments", GetType(String))
                dtCompareRate.Columns.Add("DiscrepancyFlag", GetType(Boolean))
                dtCompareRate.Columns.Add("GrpFlag", GetType(Boolean))
            Else
                dtCompareRate.Rows.Clear()
                grdRateHdrDiscrepancy.Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
                grdRateHdrDiscrepancy.DataSource = Nothing
            End If

            For Each editRow In dtCRSRLRateHeaders.Rows
                ' Two kinds of rate code are left out entirely, producing no row, not even a
                ' Missing one: codes equal to Utility.OnlyNumeric of themselves followed by "G",
                ' and RACK. Because of Option Compare Text, "rack" is excluded as well.
                If (Trim(editRow("RHRateCode")) <> Utility.OnlyNumeric(Trim(editRow("RHRateCode"))) & "G") AndAlso (Trim(editRow("RHRateCode")) <> "RACK") Then
                    Try
                        bNotMatching = False
                        bPMSPlanCodeMissing = False
                        bCompareError = False

                        If dtPMS IsNot Nothing AndAlso dtPMS.Rows.Count > 0 Then
                            drs = dtPMS.Select("PlanCode='" & Trim(editRow("RHRateCode")) & "'")

                            If drs IsNot Nothing AndAlso drs.Length > 0 Then
                                For Each dr In drs
                                    Try
                                        ' Example with rate level enabled: a CRS level of "B"
                                        ' against a PMS level of "A" marks the row Not Matching
                                        ' even when both send flags agree. With rate level
                                        ' disabled the levels are ignored, and a different
                                        ' UpdateCRSRates or UpdateCRSStatus value marks it
                                        ' instead. A null PMS field makes Trim or the comparison
                                        ' throw, and the Catch marks the row Not Matching.
                                        If (Trim(dr("DiscountType")) <> Trim(editRow("RHFlatOrPercentageIndicator"))) _
                                                OrElse ((Not mblnRateLevelEnabled) AndAlso (Trim(dr("UpdateCRSRates")) <> Trim(editRow("RHSendRateToCRS")))) _
                                            Then
                                            bNotMatching = True
                                        End If
                                        If mblnRateLevelEnabled AndAlso (Trim(dr("RateLevel")) <> Trim(editRow("RHRateLevel"))) Then
                                            bNotMatching = True
                                        End If
                                        If (Not mblnRateLevelEnabled) AndAlso (Trim(dr("UpdateCRSStatus")) <> Trim(editRow("RHSendStatusToCRS"))) Then
                                            bNotMatching = True
                                        End If
                                    Catch exD As Exception
                                        bNotMatching = True
                                    End Try

                                    Try
                                        NewDataRow = dtCompareRate.NewRow
                                        If editRow("RHRateCode") Is Nothing OrElse editRow("RHRateCode") Is DBNull.Value Then
                                            NewDataRow("CRSRateCode") = ""
                                        Else
                                            NewDataRow("CRSRateCode") = CStr(editRow("RHRateCode"))
                                        End If

                                        If editRow("RHRateLevel") Is Nothing OrElse editRow("RHRateLevel") Is DBNull.Value Then
                                            NewDataRow("CRSRateLevel") = ""
                                        Else
                                            NewDataRow("CRSRateLevel") = CStr(editRow("RHRateLevel"))
                                        End If

                                        If editRow("RHFlatOrPercentageIndicator") Is Nothing OrElse editRow("RHFlatOrPercentageIndicator") Is DBNull.Value Then
                                            NewDataRow("CRSFlatIndicator") = ""
                                        Else
                                            NewDataRow("CRSFlatIndicator") = CStr(editRow("RHFlatOrPercentageIndicator"))
                                        End If

                                        If editRow("RHSendRateToCRS") Is Nothing OrElse editRow("RHSendRateToCRS") Is DBNull.Value Then
                                            NewDataRow("CRSSendRateToCRS") = DBNull.Value
                                        Else
                                            NewDataRow("CRSSendRateToCRS") = CStr(editRow("RHSendRateToCRS"))
                                        End If

                                        ' The send-status columns are filled only when rate level
                                        ' is disabled, which keeps the displayed columns in line
                                        ' with what was compared. When it is enabled they show "".
                                        If (Not mblnRateLevelEnabled) AndAlso _
                                            (Not editRow("RHSendStatusToCRS") Is Nothing) AndAlso _
                                            (Not editRow("RHSendStatusToCRS") Is DBNull.Value) Then
                                            NewDataRow("CRSSendStatusToCRS") = CStr(editRow("RHSendStatusToCRS"))
                                        Else
                                            NewDataRow("CRSSendStatusToCRS") = ""
                                        End If

                                        If dr("PlanCode") Is Nothing OrElse dr("PlanCode") Is DBNull.Value Then
                                            NewDataRow("PMSRateCode") = ""
                                        Else
                                            NewDataRow("PMSRateCode") = CStr(dr("PlanCode"))
                                        End If

                                        If dr("RateLevel") Is Nothing OrElse dr("RateLevel") Is DBNull.Value Then
                                            NewDataRow("PMSRateLevel") = ""
                                        Else
                                            NewDataRow("PMSRateLevel") = CStr(dr("RateLevel"))
                                        End If

                                        If dr("DiscountType") Is Nothing OrElse dr("DiscountType") Is DBNull.Value Then
                                            NewDataRow("PMSFlatIndicator") = ""
                                        Else
                                            NewDataRow("PMSFlatIndicator") = CStr(dr("DiscountType"))
                                        End If

                                        If dr("UpdateCRSRates") Is Nothing OrElse dr("UpdateCRSRates") Is DBNull.Value Then
                                            NewDataRow("PMSSendRateToCRS") = DBNull.Value
                                        Else
                                            NewDataRow("PMSSendRateToCRS") = CStr(dr("UpdateCRSRates"))
                                        End If

                                        If (Not mblnRateLevelEnabled) AndAlso _
                                            (Not dr("UpdateCRSStatus") Is Nothing) AndAlso _
                                            (Not dr("UpdateCRSStatus") Is DBNull.Value) Then
                                            NewDataRow("PMSSendStatusToCRS") = CStr(dr("UpdateCRSStatus"))
                                        Else
                                            NewDataRow("PMSSendStatusToCRS") = ""
                                        End If

                                        If bNotMatching Then
                                            NewDataRow("Comments") = "*** Not Matching ***"
                                            NewDataRow("DiscrepancyFlag") = True
                                        Else
                                            NewDataRow("Comments") = "Matching"
                                            NewDataRow("DiscrepancyFlag") = False
                                        End If

                                        dtCompareRate.Rows.Add(NewDataRow)

                                    Catch ex As Exception
                                        bCompareError = True
                                    End Try

                                Next
                            Else
                                bPMSPlanCodeMissing = True
                            End If
                        Else
                            bPMSPlanCodeMissing = True
                        End If
                    Catch ex As Exception
                        bPMSPlanCodeMissing = True
                    End Try

                    Try
                        ' In the fallback row the CRS send status is copied whatever the
                        ' rate-level setting, unlike in the matched rows above.
                        If bPMSPlanCodeMissing OrElse bCompareError Then
                            NewDataRow = dtCompareRate.NewRow

                            If editRow("RHRateCode") Is Nothing OrElse editRow("RHRateCode") Is DBNull.Value Then
                                NewDataRow("CRSRateCode") = ""
                            Else
                                NewDataRow("CRSRateCode") = CStr(editRow("RHRateCode"))
                            End If

                            If editRow("RHRateLevel") Is Nothing OrElse editRow("RHRateLevel") Is DBNull.Value Then
                                NewDataRow("CRSRateLevel") = ""
                            Else
                                NewDataRow("CRSRateLevel") = CStr(editRow("RHRateLevel"))
                            End If

                            If editRow("RHFlatOrPercentageIndicator") Is Nothing OrElse editRow("RHFlatOrPercentageIndicator") Is DBNull.Value Then
                                NewDataRow("CRSFlatIndicator") = ""
                            Else
                                NewDataRow("CRSFlatIndicator") = CStr(editRow("RHFlatOrPercentageIndicator"))
                            End If

                            If editRow("RHSendRateToCRS") Is Nothing OrElse editRow("RHSendRateToCRS") Is DBNull.Value Then
                                NewDataRow("CRSSendRateToCRS") = DBNull.Value
                            Else
                                NewDataRow("CRSSendRateToCRS") = CStr(editRow("RHSendRateToCRS"))
                            End If

                            If editRow("RHSendStatusToCRS") Is Nothing OrElse editRow("RHSendStatusToCRS") Is DBNull.Value Then
                                NewDataRow("CRSSendStatusToCRS") = ""
                            Else
                                NewDataRow("CRSSendStatusToCRS") = CStr(editRow("RHSendStatusToCRS"))
                            End If

                            NewDataRow("PMSRateCode") = ""
                            NewDataRow("PMSRateLevel") = ""
                            NewDataRow("PMSFlatIndicator") = ""
                            NewDataRow("PMSSendRateToCRS") = ""
                            NewDataRow("PMSSendStatusToCRS") = ""

                            If bCompareError Then
                                NewDataRow("Comments") = "*** Compare Error ***"
                            Else
                                NewDataRow("Comments") = "*** Missing ***"
                            End If
                            NewDataRow("DiscrepancyFlag") = True
                            dtCompareRate.Rows.Add(NewDataRow)
                        End If
                    Catch ex As Exception

                    End Try
                End If

            Next 'editrow
        End If

        ' Bind the data table to grid
        With Me.grdRateHdrDiscrepancy
            ' This grid has thirteen columns. The hidden columns 11 and 12 keep the flag columns
            ' out of view.
            .Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
            .DataSource = dtCompareRate
            .DataMember = "CompareRateHeaders"
            .Cols(0).Width = 82
            .Cols(1).Width = 84
            .Cols(2).Width = 62
            .Cols(3).Width = 87
            .Cols(4).Width = 90
            .Cols(5).Width = 60
            .Cols(6).Width = 60
            .Cols(7).Width = 50
            .Cols(8).Width = 70
            .Cols(9).Width = 72
            .Cols(10).Width = 130
            .Cols(11).Width = 72
            .Cols(0).Caption = m_sMsg_0x46211e70_BW_RateCode
            .Cols(1).Caption = m_sMsg_0x621e5568_BW_RateLevel
            .Cols(2).Caption = m_sMsg_0x540a6692_BW_Flat
            .Cols(3).Caption = m_sMsg_0x53810170_BW_SendRate
            .Cols(4).Caption = m_sMsg_0x81053670_BW_SendStatus
            .Cols(5).Caption = m_sMsg_0x46215920_RateCode
            .Cols(6).Caption = m_sMsg_0x621a2068_RateLevel
            .Cols(7).Caption = m_sMsg_0x040a66d5_Flat
            .Cols(8).Caption = m_sMsg_0x53814620_SendRate
            .Cols(9).Caption = m_sMsg_0x81426670_SendStatus
            .Cols(10).Caption = m_sMsg_0x59bb3937_Comments
            .Cols(11).Caption = m_sMsg_0x44263aac_Discrepancy
            .Cols(12).Caption = m_sMsg_0x82240e73_Group_Flag
            .AllowEditing = False
            .Cols(11).Visible = False
            .Cols(12).Visible = False

            For col As Integer = 0 To .Cols.Count - 1
                .Cols(col).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                .Cols(col).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            Next

            Call PaintGrid(grdRateHdrDiscrepancy, 0, 0, 0, grdRateHdrDiscrepancy.Cols.Count - 1, -1, -1, -1, -1)
            .AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.SingleColumn
            .ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.Both
            .SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
            SetRowStyles(grdRateHdrDiscrepancy, dtCompareRate)
        End With
    End Sub
    ''' <summary>
    ''' Colours each grid row from its comparison row. Table row i is paired with grid row i + 1
    ''' because grid row 0 is the header, which assumes the grid shows the table's rows unsorted and
    ''' in order. For example, if table row 0 has DiscrepancyFlag True, grid row 1 gets the
    ''' Discrepancy back colour. An exception, such as a DBNull flag failing CBool, stops the
    ''' colouring at that row, and the error is ignored.
    ''' </summary>
    Private Sub SetRowStyles(ByRef grd As C1.Win.C1FlexGrid.C1FlexGrid, ByVal dtdata As DataTable)
        Try
            AddGridStyles(grd)
            Dim styleDisc As C1.Win.C1FlexGrid.CellStyle = grd.Styles("Discrepancy")
            Dim styleMatch As C1.Win.C1FlexGrid.CellStyle = grd.Styles("Matching")
            Dim stylerowstyle As C1.Win.C1FlexGrid.CellStyle
            Dim counter As Integer = 1

            For i As Integer = 0 To dtdata.Rows.Count - 1
                If CBool(dtdata.Rows(i).Item("DiscrepancyFlag")) Then
                    stylerowstyle = styleDisc
                Else
                    stylerowstyle = styleMatch
                End If
                ' Only the back colour and text effect are copied into a new per-row style, so
                ' other row formatting set elsewhere is left alone.
                grd.Rows(counter).StyleNew.BackColor = stylerowstyle.BackColor
                grd.Rows(counter).StyleNew.TextEffect = stylerowstyle.TextEffect
                counter = counter + 1
            Next
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Registers the two named styles that SetRowStyles looks up. Discrepancy is light red and
    ''' Matching reuses the grid's own background, so matching rows look unchanged. Any exception
    ''' from Add, for example when a style already exists on a later refresh, is ignored, and the
    ''' later lookup by name still finds the existing style.
    ''' </summary>
    Private Sub AddGridStyles(ByRef grd As C1.Win.C1FlexGrid.C1FlexGrid)
        Try
            With grd
                .Styles.Add("Discrepancy").BackColor = Color.FromArgb(255, 215, 215)
                .Styles.Add("Matching").BackColor = grd.BackColor
            End With
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Compares each CRS GTD indicator with UpdateCRSGuarantee in the PMS rate header data, matched
    ''' on PlanCode. It uses the same rate-code exclusions and the same Matching, Not Matching,
    ''' Missing and Compare Error rows as the rate header comparison, then binds the result to
    ''' grdSendGTDDiscrepancy.
    ''' </summary>
    Private Sub CompareCRSVsPMSRateSendGTDData()
        Dim editRow As DataRow
        Dim dtPMS As DataTable
        Dim dr As DataRow
        Dim drs() As DataRow
        Dim bNotMatching As Boolean = False
        Dim NewDataRow As DataRow
        Dim bPMSPlanCodeMissing As Boolean
        Dim bCompareError As Boolean

        If dtCRSRLRatePlansGTDChangeHeaders IsNot Nothing Then
            ' The same PMS rate header source as the rate header comparison is fetched again here,
            ' so each comparison reads current data independently.
            dtPMS = TwoWay.GetTWRateHeaderData

            If dtCompareRateSendGTD Is Nothing OrElse dtCompareRateSendGTD.Columns.Count = 0 Then
                dtCompareRateSendGTD.TableName = "CompareRateSendGTD"
                dtCompareRateSendGTD.Columns.Add("CRSRateCode", GetType(String))
                dtCompareRateSendGTD.Columns.Add("CRSSendGTDIndicator", GetType(String))

                dtCompareRateSendGTD.Columns.Add("PMSRateCode", GetType(String))
                dtCompareRateSendGTD.Columns.Add("PMSSendGTDIndicator", GetType(String))

                dtCompareRateSendGTD.Columns.Add("Comments", GetType(String))
                dtCompareRateSendGTD.Columns.Add("DiscrepancyFlag", GetType(Boolean))
                dtCompareRateSendGTD.Columns.Add("GrpFlag", GetType(Boolean))
            Else
                dtCompareRateSendGTD.Rows.Clear()
                grdSendGTDDiscrepancy.Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
                grdSendGTDDiscrepancy.DataSource = Nothing
            End If

            For Each editRow In dtCRSRLRatePlansGTDChangeHeaders.Rows
                If (Trim(editRow("GTDRateCode")) <> Utility.OnlyNumeric(Trim(editRow("GTDRateCode"))) & "G") AndAlso (Trim(editRow("GTDRateCode")) <> "RACK") Then
                    Try
                        bNotMatching = False
                        bPMSPlanCodeMissing = False
                        bCompareError = False

                        If dtPMS IsNot Nothing AndAlso dtPMS.Rows.Count > 0 Then
                            drs = dtPMS.Select("PlanCode='" & Trim(editRow("GTDRateCode")) & "'")

                            If drs IsNot Nothing AndAlso drs.Length > 0 Then
                                For Each dr In drs
                                    Try
                                        ' Only this one field is compared. A null value throws,
                                        ' and the Catch reports the row as Not Matching.
                                        If (Trim(dr("UpdateCRSGuarantee")) <> Trim(editRow("GTDSendIndicator"))) Then
                                            bNotMatching = True
                                        End If
                                    Catch exD As Exception
                                        bNotMatching = True
                                    End Try

                                    Try
                                        NewDataRow = dtCompareRateSendGTD.NewRow
                                        If editRow("GTDRateCode") Is Nothing OrElse editRow("GTDRateCode") Is DBNull.Value Then
                                            NewDataRow("CRSRateCode") = ""
                                        Else
                                            NewDataRow("CRSRateCode") = CStr(editRow("GTDRateCode"))
                                        End If

                                        If editRow("GTDSendIndicator") Is Nothing OrElse editRow("GTDSendIndicator") Is DBNull.Value Then
                                            NewDataRow("CRSSendGTDIndicator") = ""
                                        Else
                                            NewDataRow("CRSSendGTDIndicator") = CStr(editRow("GTDSendIndicator"))
                                        End If

                                        If dr("PlanCode") Is Nothing OrElse dr("PlanCode") Is DBNull.Value Then
                                            NewDataRow("PMSRateCode") = ""
                                        Else
                                            NewDataRow("PMSRateCode") = CStr(dr("PlanCode"))
                                        End If

                                        If dr("UpdateCRSGuarantee") Is Nothing OrElse dr("UpdateCRSGuarantee") Is DBNull.Value Then
                                            NewDataRow("PMSSendGTDIndicator") = ""
                                        Else
                                            NewDataRow("PMSSendGTDIndicator") = CStr(dr("UpdateCRSGuarantee"))
                                        End If

                                        If bNotMatching Then
                                            NewDataRow("Comments") = "*** Not Matching ***"
                                            NewDataRow("DiscrepancyFlag") = True
                                        Else
                                            NewDataRow("Comments") = "Matching"
                                            NewDataRow("DiscrepancyFlag") = False
                                        End If

                                        dtCompareRateSendGTD.Rows.Add(NewDataRow)

                                    Catch ex As Exception
                                        bCompareError = True
                                    End Try

                                Next
                            Else
                                bPMSPlanCodeMissing = True
                            End If
                        Else
                            bPMSPlanCodeMissing = True
                        End If
                    Catch ex As Exception
                        bPMSPlanCodeMissing = True
                    End Try

                    Try
                        If bPMSPlanCodeMissing OrElse bCompareError Then
                            NewDataRow = dtCompareRateSendGTD.NewRow

                            If editRow("GTDRateCode") Is Nothing OrElse editRow("GTDRateCode") Is DBNull.Value Then
                                NewDataRow("CRSRateCode") = ""
                            Else
                                NewDataRow("CRSRateCode") = CStr(editRow("GTDRateCode"))
                            End If

                            If editRow("GTDSendIndicator") Is Nothing OrElse editRow("GTDSendIndicator") Is DBNull.Value Then
                                NewDataRow("CRSSendGTDIndicator") = ""
                            Else
                                NewDataRow("CRSSendGTDIndicator") = CStr(editRow("GTDSendIndicator"))
                            End If

                            NewDataRow("PMSRateCode") = ""
                            NewDataRow("PMSSendGTDIndicator") = ""

                            If bCompareError Then
                                NewDataRow("Comments") = "*** Compare Error ***"
                            Else
                                NewDataRow("Comments") = "*** Missing ***"
                            End If
                            NewDataRow("DiscrepancyFlag") = True
                            dtCompareRateSendGTD.Rows.Add(NewDataRow)
                        End If
                    Catch ex As Exception

                    End Try
                End If

            Next 'editrow
        End If

        ' Bind the data table to grid
        With Me.grdSendGTDDiscrepancy
            ' Seven columns in this grid. The hidden columns 5 and 6 hold the two flags.
            .Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
            .DataSource = dtCompareRateSendGTD
            .DataMember = "CompareRateSendGTD"
            .Cols(0).Width = 87
            .Cols(1).Width = 140
            .Cols(2).Width = 80
            .Cols(3).Width = 130
            .Cols(4).Width = 150
            .Cols(5).Width = 75
            .Cols(0).Caption = m_sMsg_0x46211e70_BW_RateCode
            .Cols(1).Caption = m_sMsg_0x04f0319e_BW_Send_GTD_Indicator
            .Cols(2).Caption = m_sMsg_0x46215920_RateCode
            .Cols(3).Caption = m_sMsg_0x04b7619e_Send_GTD_Indicator
            .Cols(4).Caption = m_sMsg_0x59bb3937_Comments
            .Cols(5).Caption = m_sMsg_0x44263aac_Discrepancy
            .Cols(6).Caption = m_sMsg_0x82240e73_Group_Flag
            .AllowEditing = False
            .Cols(5).Visible = False
            .Cols(6).Visible = False

            For col As Integer = 0 To .Cols.Count - 1
                .Cols(col).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                .Cols(col).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            Next

            Call PaintGrid(grdSendGTDDiscrepancy, 0, 0, 0, grdSendGTDDiscrepancy.Cols.Count - 1, -1, -1, -1, -1)
            .AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.SingleColumn
            .ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.Both
            .SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
            SetRowStyles(grdSendGTDDiscrepancy, dtCompareRateSendGTD)

        End With
    End Sub

    ''' <summary>
    ''' Compares CRS rate plan and room type combinations with
    ''' TwoWay.GetTWRatePlanRoomTypeCombosData. Rows are selected on plan code, room type and
    ''' qualifier together, and compared on the flat indicator, room type, qualifier and meal code.
    ''' It applies the same exclusions and row kinds as the other comparisons and binds the result
    ''' to grdRatePlanRTDiscrepancy.
    ''' </summary>
    Private Sub CompareCRSVsPMSRateRoomTypeComboData()
        Dim editRow As DataRow
        Dim dtPMS As DataTable
        Dim dr As DataRow
        Dim drs() As DataRow
        Dim bNotMatching As Boolean
        Dim NewDataRow As DataRow
        Dim bPMSPlanCodeMissing As Boolean
        Dim bCompareError As Boolean

        If dtCRSRLRatePlanRoomTypeCombos IsNot Nothing Then
            dtPMS = TwoWay.GetTWRatePlanRoomTypeCombosData

            If dtCompareRatePlanRT Is Nothing OrElse dtCompareRatePlanRT.Columns.Count = 0 Then
                dtCompareRatePlanRT.TableName = "CompareRatePlanRTCombos"
                dtCompareRatePlanRT.Columns.Add("CRSRateCode", GetType(String))
                dtCompareRatePlanRT.Columns.Add("CRSFlatIndicator", GetType(String))
                dtCompareRatePlanRT.Columns.Add("CRSRoomType", GetType(String))
                dtCompareRatePlanRT.Columns.Add("CRSQualifier", GetType(String))
                dtCompareRatePlanRT.Columns.Add("CRSMealPlan", GetType(String))

                dtCompareRatePlanRT.Columns.Add("PMSRateCode", GetType(String))
                dtCompareRatePlanRT.Columns.Add("PMSFlatIndicator", GetType(String))
                dtCompareRatePlanRT.Columns.Add("PMSRoomType", GetType(String))
                dtCompareRatePlanRT.Columns.Add("PMSQualifier", GetType(String))
                dtCompareRatePlanRT.Columns.Add("PMSMealPlan", GetType(String))

                dtCompareRatePlanRT.Columns.Add("Comments", GetType(String))
                dtCompareRatePlanRT.Columns.Add("DiscrepancyFlag", GetType(Boolean))
                dtCompareRatePlanRT.Columns.Add("GrpFlag", GetType(Boolean))
            Else
                dtCompareRatePlanRT.Rows.Clear()
                grdRatePlanRTDiscrepancy.Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
                grdRatePlanRTDiscrepancy.DataSource = Nothing
            End If
            For Each editRow In dtCRSRLRatePlanRoomTypeCombos.Rows
                If (Trim(editRow("RTCRatePlan")) <> Utility.OnlyNumeric(Trim(editRow("RTCRatePlan"))) & "G") AndAlso (Trim(editRow("RTCRatePlan")) <> "RACK") Then
                    Try
                        bPMSPlanCodeMissing = False
                        bNotMatching = False
                        bCompareError = False

                        If dtPMS IsNot Nothing AndAlso dtPMS.Rows.Count > 0 Then
                            ' Because this filter already requires plan code, room type and
                            ' qualifier to agree, a Not Matching result here usually comes from
                            ' the flat indicator or the meal code.
                            drs = dtPMS.Select("PlanCode='" & Trim(editRow("RTCRatePlan")) & "' and TW_RoomType='" & Trim(editRow("RTCRoomType")) & "' and RoomQualifier='" & Trim(editRow("RTCQualifierCode")) & "'")

                            If drs IsNot Nothing AndAlso drs.Length > 0 Then
                                For Each dr In drs
                                    Try
                                        If (Trim(dr("DiscountType")) <> Trim(editRow("RTCFlatOrPercentIndicator"))) OrElse _
                                           Trim(dr("TW_RoomType")) <> Trim(editRow("RTCRoomType")) OrElse _
                                            Trim(dr("RoomQualifier")) <> Trim(editRow("RTCQualifierCode")) OrElse _
                                            Trim(dr("MealCode")) <> Trim(editRow("RTCMealPlan")) Then
                                            bNotMatching = True
                                        End If
                                    Catch exD As Exception
                                        bNotMatching = True
                                    End Try

                                    Try
                                        NewDataRow = dtCompareRatePlanRT.NewRow
                                        If editRow("RTCRatePlan") Is Nothing OrElse editRow("RTCRatePlan") Is DBNull.Value Then
                                            NewDataRow("CRSRateCode") = ""
                                        Else
                                            NewDataRow("CRSRateCode") = CStr(editRow("RTCRatePlan"))
                                        End If

                                        If editRow("RTCFlatOrPercentIndicator") Is Nothing OrElse editRow("RTCFlatOrPercentIndicator") Is DBNull.Value Then
                                            NewDataRow("CRSFlatIndicator") = ""
                                        Else
                                            NewDataRow("CRSFlatIndicator") = CStr(editRow("RTCFlatOrPercentIndicator"))
                                        End If

                                        If editRow("RTCRoomType") Is Nothing OrElse editRow("RTCRoomType") Is DBNull.Value Then
                                            NewDataRow("CRSRoomType") = ""
                                        Else
                                            NewDataRow("CRSRoomType") = CStr(editRow("RTCRoomType"))
                                        End If

                                        If editRow("RTCQualifierCode") Is Nothing OrElse editRow("RTCQualifierCode") Is DBNull.Value Then
                                            NewDataRow("CRSQualifier") = ""
                                        Else
                                            NewDataRow("CRSQualifier") = CStr(editRow("RTCQualifierCode"))
                                        End If

                                        If editRow("RTCMealPlan") Is Nothing OrElse editRow("RTCMealPlan") Is DBNull.Value Then
                                            NewDataRow("CRSMealPlan") = ""
                                        Else
                                            NewDataRow("CRSMealPlan") = CStr(editRow("RTCMealPlan"))
                                        End If

                                        If dr("PlanCode") Is Nothing OrElse dr("PlanCode") Is DBNull.Value Then
                                            NewDataRow("PMSRateCode") = ""
                                        Else
                                            NewDataRow("PMSRateCode") = CStr(dr("PlanCode"))
                                        End If

                                        If dr("DiscountType") Is Nothing OrElse dr("DiscountType") Is DBNull.Value Then
                                            NewDataRow("PMSFlatIndicator") = ""
                                        Else
                                            NewDataRow("PMSFlatIndicator") = CStr(dr("DiscountType"))
                                        End If

                                        If dr("TW_RoomType") Is Nothing OrElse dr("TW_RoomType") Is DBNull.Value Then
                                            NewDataRow("PMSRoomType") = ""
                                        Else
                                            NewDataRow("PMSRoomType") = CStr(dr("TW_RoomType"))
                                        End If

                                        If dr("RoomQualifier") Is Nothing OrElse dr("RoomQualifier") Is DBNull.Value Then
                                            ' A null PMS qualifier is stored as DBNull here, while
                                            ' the other empty PMS fields in this table are stored
                                            ' as "".
                                            NewDataRow("PMSQualifier") = DBNull.Value
                                        Else
                                            NewDataRow("PMSQualifier") = CStr(dr("RoomQualifier"))
                                        End If

                                        If dr("MealCode") Is Nothing OrElse dr("MealCode") Is DBNull.Value Then
                                            NewDataRow("PMSMealPlan") = ""
                                        Else
                                            NewDataRow("PMSMealPlan") = CStr(dr("MealCode"))
                                        End If

                                        If bNotMatching Then
                                            NewDataRow("Comments") = "*** Not Matching ***"
                                            NewDataRow("DiscrepancyFlag") = True
                                        Else
                                            NewDataRow("Comments") = "Matching"
                                            NewDataRow("DiscrepancyFlag") = False
                                        End If

                                        dtCompareRatePlanRT.Rows.Add(NewDataRow)

                                    Catch ex As Exception
                                        bCompareError = True
                                    End Try

                                Next
                            Else
                                bPMSPlanCodeMissing = True
                            End If
                        Else
                            bPMSPlanCodeMissing = True
                        End If
                    Catch ex As Exception
                        bPMSPlanCodeMissing = True
                    End Try

                    Try
                        If bPMSPlanCodeMissing OrElse bCompareError Then
                            NewDataRow = dtCompareRatePlanRT.NewRow

                            If editRow("RTCRatePlan") Is Nothing OrElse editRow("RTCRatePlan") Is DBNull.Value Then
                                NewDataRow("CRSRateCode") = ""
                            Else
                                NewDataRow("CRSRateCode") = CStr(editRow("RTCRatePlan"))
                            End If

                            If editRow("RTCFlatOrPercentIndicator") Is Nothing OrElse editRow("RTCFlatOrPercentIndicator") Is DBNull.Value Then
                                NewDataRow("CRSFlatIndicator") = ""
                            Else
                                NewDataRow("CRSFlatIndicator") = CStr(editRow("RTCFlatOrPercentIndicator"))
                            End If

                            If editRow("RTCRoomType") Is Nothing OrElse editRow("RTCRoomType") Is DBNull.Value Then
                                NewDataRow("CRSRoomType") = ""
                            Else
                                NewDataRow("CRSRoomType") = CStr(editRow("RTCRoomType"))
                            End If

                            If editRow("RTCQualifierCode") Is Nothing OrElse editRow("RTCQualifierCode") Is DBNull.Value Then
                                NewDataRow("CRSQualifier") = ""
                            Else
                                NewDataRow("CRSQualifier") = CStr(editRow("RTCQualifierCode"))
                            End If

                            If editRow("RTCMealPlan") Is Nothing OrElse editRow("RTCMealPlan") Is DBNull.Value Then
                                NewDataRow("CRSMealPlan") = ""
                            Else
                                NewDataRow("CRSMealPlan") = CStr(editRow("RTCMealPlan"))
                            End If

                            NewDataRow("PMSRateCode") = ""
                            NewDataRow("PMSFlatIndicator") = ""
                            NewDataRow("PMSRoomType") = ""
                            NewDataRow("PMSQualifier") = ""
                            NewDataRow("PMSMealPlan") = ""

                            If bCompareError Then
                                NewDataRow("Comments") = "*** Compare Error ***"
                            Else
                                NewDataRow("Comments") = "*** Missing ***"
                            End If
                            NewDataRow("DiscrepancyFlag") = True
                            dtCompareRatePlanRT.Rows.Add(NewDataRow)
                        End If
                    Catch ex As Exception

                    End Try
                End If
            Next 'editrow
        End If
        ' Bind the data table to grid
        With Me.grdRatePlanRTDiscrepancy
            .Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
            .DataSource = dtCompareRatePlanRT
            .DataMember = "CompareRatePlanRTCombos"
            .Cols(0).Width = 81
            .Cols(1).Width = 77
            .Cols(2).Width = 95
            .Cols(3).Width = 87
            .Cols(4).Width = 75
            .Cols(5).Width = 60
            .Cols(6).Width = 55
            .Cols(7).Width = 70
            .Cols(8).Width = 68
            .Cols(9).Width = 64
            .Cols(10).Width = 125
            .Cols(11).Width = 72
            .Cols(0).Caption = m_sMsg_0x46211e70_BW_RateCode
            .Cols(1).Caption = m_sMsg_0x540a6692_BW_Flat
            .Cols(2).Caption = m_sMsg_0x49987930_BW_RoomType
            .Cols(3).Caption = m_sMsg_0x37ab7a74_BW_Qualifier
            .Cols(4).Caption = m_sMsg_0x37e11f35_BW_Meal_Plan
            .Cols(5).Caption = m_sMsg_0x46215920_RateCode
            .Cols(6).Caption = m_sMsg_0x040a66d5_Flat
            .Cols(7).Caption = m_sMsg_0x49983e60_RoomType
            .Cols(8).Caption = m_sMsg_0x37af0f74_Qualifier
            .Cols(9).Caption = m_sMsg_0xb3796a7a_MealPlan
            .Cols(10).Caption = m_sMsg_0x59bb3937_Comments
            .Cols(11).Caption = m_sMsg_0x44263aac_Discrepancy
            .Cols(12).Caption = m_sMsg_0x82240e73_Group_Flag
            .AllowEditing = False
            .Cols(11).Visible = False
            .Cols(12).Visible = False

            For col As Integer = 0 To .Cols.Count - 1
                .Cols(col).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                .Cols(col).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            Next

            Call PaintGrid(grdRatePlanRTDiscrepancy, 0, 0, 0, grdRatePlanRTDiscrepancy.Cols.Count - 1, -1, -1, -1, -1)
            .AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.SingleColumn
            .ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.Both
            .SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
            SetRowStyles(grdRatePlanRTDiscrepancy, dtCompareRatePlanRT)

        End With
    End Sub
    ''' <summary>
    ''' Hover feedback: the close button swaps between two translated images on mouse enter and
    ''' mouse leave.
    ''' </summary>
    Private Sub pbClose_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbClose.MouseEnter
        Me.pbClose.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbClose_C")
    End Sub
    Private Sub pbClose_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbClose.MouseLeave
        Me.pbClose.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbClose_G")
    End Sub

    ''' <summary>
    ''' The cursor is reset before closing, in case a wait cursor set by an earlier step is still
    ''' showing.
    ''' </summary>
    Private Sub pbClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbClose.Click
        Cursor.Current = Cursors.Default
        Me.Close()
    End Sub


    ''' <summary>
    ''' Writes CRS rate levels back to the PMS in two saves. First it sets the Active flag of each
    ''' RateLevel row by whether any rate comparison row uses that level. Then, for each rate header
    ''' comparison row marked Not Matching, it checks the PMS rate level again and sets RateLevelID
    ''' on the matching discount code rows. It relies on dtCompareRate from the last comparison, so
    ''' CompareCRSVsPMSRateHdrData must have run first.
    ''' </summary>
    Private Sub ApplyCRSRateLevelAssociation()
        Dim breakids As New ArrayList()
        Dim deleteids As New ArrayList()
        Dim dtPMS As DataTable
        Dim editRow As DataRow
        Dim dr As DataRow
        Dim drs() As DataRow
        Dim bPMSPlanCodeMissing As Boolean = False
        Dim bNotMatching As Boolean = False
        Dim bCompareError As Boolean = False
        Dim bFound As Boolean = False

        ' The same guards are applied by pbProcess_Click before calling this method. Repeating
        ' them here keeps the method from acting on empty data if it is called from elsewhere.
        If dtCRSRLRateHeaders Is Nothing OrElse (dtCRSRLRateHeaders IsNot Nothing AndAlso dtCRSRLRateHeaders.Rows.Count = 0) Then
            Call MsgBox(m_sMsg_0x59802aaa_No_Rate_Level_association_data_, MsgBoxStyle.Information)
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        If Not mblnRateLevelEnabled Then
            Call MsgBox(m_sMsg_0xe343cd71_Rate_Level_is_not_enabled_so_c, MsgBoxStyle.OkOnly, m_sMsg_0x407fa361_Failed)
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor

        ' Clone copies only the schema. The rows are copied in below, so the loop works on a
        ' separate table.
        Dim dtNotMatchCRSRL = dtCompareRate.Clone
        Dim dv As New DataView(dtCompareRate)
        dv.RowStateFilter = DataViewRowState.CurrentRows

        ' Maps each RateLevel CodeVM to its RateLevelID for the lookup by "LVL" plus level further
        ' down. Hashtable.Add throws on a duplicate CodeVM, which ends this method; the exception
        ' reaches the outer Catch in pbProcess_Click, so the GTD update is not attempted either.
        Dim hashretRL As New Hashtable


        Dim dtRateLevel As DataTable = Globals.SQLServer.ExecSQLReturnDT("Select * from RateLevel order by CodeVM", "RateLevel")

        If dtRateLevel IsNot Nothing Then
            For Each DiscrepantRow As DataRow In dtRateLevel.Rows
                hashretRL.Add(DiscrepantRow("CodeVM"), DiscrepantRow("RateLevelID"))

                ' The fourth character of CodeVM is matched against CRSRateLevel. For example,
                ' CodeVM "LVLB" becomes CRSRateLevel = 'B', and that level becomes Active if any
                ' comparison row, in any state, carries level B. At this point the view still
                ' holds every current row, because the Not Matching filter is applied later.
                dv.RowFilter = "CRSRateLevel = '" & Mid(CStr(DiscrepantRow("CodeVM")), 4, 1) & "'"
                Call DiscrepantRow.BeginEdit()
                If dv.Count > 0 Then
                    DiscrepantRow("Active") = True
                Else
                    DiscrepantRow("Active") = False
                End If
                Call DiscrepantRow.EndEdit()
            Next

            ' Every RateLevel row was edited above, so the whole table is passed to
            ' TwoWay.UpdateTable in one call.
            Call TwoWay.UpdateTable(dtRateLevel)
        End If

        ' The same view is filtered again to Not Matching rows only. Missing and Compare Error
        ' rows are never applied, because their Comments text differs.
        dv.RowFilter = "Comments LIKE '%Not Matching%'"
        For gRow As Int32 = 0 To dv.Count - 1
            Dim dr1 As DataRow = dv.Item(gRow).Row
            Dim drNew As DataRow = dtNotMatchCRSRL.NewRow
            drNew.ItemArray = dr1.ItemArray
            dtNotMatchCRSRL.Rows.Add(drNew)
        Next

        ' Update the Rate level info if required..
        If dtNotMatchCRSRL IsNot Nothing Then
            Dim strSQL As String
            Dim dtDC As DataTable
            Dim blnNewRow As Boolean = False

            dtPMS = TwoWay.GetTWRateHeaderData
            ' Discount code rows are loaded once. Edits accumulate in this table's default view
            ' and are saved in a single update after the loop.
            dtDC = Globals.SQLServer.ExecSQLReturnDT("Select * From vw_VM_UpdDiscountCode", "NewTable")

            For Each editRow In dtNotMatchCRSRL.Rows
                ' Same rate-code exclusions as the comparison, applied again to the copied rows.
                If (Trim(editRow("CRSRateCode")) <> Utility.OnlyNumeric(Trim(editRow("CRSRateCode"))) & "G") _
                    AndAlso (Trim(editRow("CRSRateCode")) <> "RACK") Then
                    Try
                        bPMSPlanCodeMissing = False
                        bNotMatching = False
                        bCompareError = False

                        If dtPMS IsNot Nothing AndAlso dtPMS.Rows.Count > 0 Then
                            drs = dtPMS.Select("PlanCode='" & Trim(editRow("CRSRateCode")) & "'")

                            If drs IsNot Nothing AndAlso drs.Length > 0 Then
                                For Each dr In drs
                                    Try
                                        ' The decision is made again against freshly loaded PMS
                                        ' data, using only the rate level, rather than trusting
                                        ' the earlier comparison row.
                                        If mblnRateLevelEnabled AndAlso (Trim(dr("RateLevel")) <> Trim(editRow("CRSRateLevel"))) Then
                                            bNotMatching = True
                                        End If

                                    Catch exD As Exception
                                        bNotMatching = True
                                    End Try

                                    Try
                                        ' An update happens only when the CRS level is present and
                                        ' the lookup holds "LVL" plus that level. For example,
                                        ' CRSRateLevel "B" requires a RateLevel row with CodeVM
                                        ' "LVLB". The Hashtable lookup is case-sensitive, and a
                                        ' level with no such row is skipped without any message.
                                        If bNotMatching _
                                            AndAlso Not editRow("CRSRateLevel") Is Nothing _
                                            AndAlso Not editRow("CRSRateLevel") Is DBNull.Value _
                                            AndAlso hashretRL.Contains("LVL" & CStr(editRow("CRSRateLevel"))) Then

                                            ' Every discount code view row with this PMS row's
                                            ' DiscountCodeID receives the CRS RateLevelID. The
                                            ' table is named DiscountCode before it is passed to
                                            ' TwoWay.UpdateTable.
                                            strSQL = "DiscountCodeID='" & Trim(dr("DiscountCodeID")) & "'"

                                            If Not dtDC Is Nothing Then
                                                With dtDC.DefaultView
                                                    .RowFilter = strSQL
                                                    .RowStateFilter = DataViewRowState.CurrentRows
                                                    .Table.TableName = "DiscountCode"
                                                    For Each td As DataRowView In dtDC.DefaultView
                                                        Call td.BeginEdit()
                                                        td("RateLevelID") = hashretRL("LVL" & CStr(editRow("CRSRateLevel")))
                                                        Call td.EndEdit()
                                                        blnNewRow = True
                                                    Next
                                                End With
                                            End If

                                        End If

                                    Catch ex As Exception
                                        ' An error while applying one rate code is recorded and
                                        ' the loop continues. bFound only triggers the summary
                                        ' message at the end; the rows already edited are still
                                        ' saved.
                                        bCompareError = True
                                        bFound = True

                                    End Try
                                Next
                            Else
                                bPMSPlanCodeMissing = True
                            End If
                        Else
                            bPMSPlanCodeMissing = True
                        End If
                    Catch ex As Exception
                        bPMSPlanCodeMissing = True
                    End Try

                    If bPMSPlanCodeMissing Then
                        '----No action to take.  It is just missing from PMS
                    End If

                End If

            Next

            ' The discount code table is saved only if at least one row was edited.
            If blnNewRow Then
                Call TwoWay.UpdateTable(dtDC)
            End If
        End If

        If bFound Then
            Call MsgBox(m_sMsg_0xbd173613_Error_while_updating_RateLevel_ & vbNewLine & _
  m_sMsg_0x35f33380_Please_review_the_discrepancy_r, _
  MsgBoxStyle.OkOnly)
        End If

    End Sub

    ''' <summary>
    ''' Sets UpdateCRSGuarantee in TW_PlanCode for each GTD comparison row marked Not Matching: True
    ''' when the CRS indicator is "Y", otherwise False. All changes are saved in one update. Like
    ''' the rate-level apply, it depends on the last run of CompareCRSVsPMSRateSendGTDData.
    ''' </summary>
    Private Sub ApplyCRSGTDIndicator()
        Dim editRow As DataRow
        Dim dtPMS As DataTable
        Dim dr As DataRow
        Dim drs() As DataRow
        Dim bGTDUpdateErr As Boolean = False

        If dtCRSRLRatePlansGTDChangeHeaders Is Nothing OrElse (dtCRSRLRatePlansGTDChangeHeaders IsNot Nothing AndAlso dtCRSRLRatePlansGTDChangeHeaders.Rows.Count = 0) Then
            Call MsgBox(m_sMsg_0xfa86d93a_No_GTD_indicator_data_available, MsgBoxStyle.Information)
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor

        Dim dtNotMatchCRSGTD = dtCompareRateSendGTD.Clone
        Dim dv As New DataView(dtCompareRateSendGTD)
        dv.RowStateFilter = DataViewRowState.CurrentRows
        ' Only rows whose Comments contain "Not Matching" are applied; Missing and Compare Error
        ' rows are left out.
        dv.RowFilter = "Comments LIKE '%Not Matching%'"
        For gRow As Int32 = 0 To dv.Count - 1
            Dim dr1 As DataRow = dv.Item(gRow).Row
            Dim drNew As DataRow = dtNotMatchCRSGTD.NewRow
            drNew.ItemArray = dr1.ItemArray
            dtNotMatchCRSGTD.Rows.Add(drNew)
        Next

        If dtNotMatchCRSGTD IsNot Nothing Then
            Dim bGTDDataChanged As Boolean
            ' This reads TW_PlanCode directly by SQL rather than through the TwoWay accessor used
            ' by the comparison, so the table edited here is the one passed to UpdateTable.
            dtPMS = Globals.SQLServer.ExecSQLReturnDT("Select * From TW_PlanCode order by Plancode", "TW_PlanCode")
            bGTDDataChanged = False

            For Each editRow In dtNotMatchCRSGTD.Rows

                If (Trim(editRow("CRSRateCode")) <> Utility.OnlyNumeric(Trim(editRow("CRSRateCode"))) & "G") AndAlso (Trim(editRow("CRSRateCode")) <> "RACK") Then
                    Try
                        If dtPMS IsNot Nothing AndAlso dtPMS.Rows.Count > 0 Then
                            drs = dtPMS.Select("PlanCode='" & Trim(editRow("CRSRateCode")) & "'")

                            If drs IsNot Nothing AndAlso drs.Length > 0 Then
                                For Each dr In drs
                                    ' Under Option Compare Text, "y" also counts as Y. "N", "" or
                                    ' any other value sets False. Every PMS row with the same
                                    ' PlanCode receives the value.
                                    If Trim(editRow("CRSSendGTDIndicator")) = "Y" Then
                                        dr("UpdateCRSGuarantee") = True
                                    Else
                                        dr("UpdateCRSGuarantee") = False
                                    End If
                                    bGTDDataChanged = True
                                Next
                            Else
                                '----No action to take.  It is just missing from PMS
                            End If
                        Else
                            '----No action to take.  It is just missing from PMS
                        End If
                    Catch ex As Exception
                        ' An error for one rate code is recorded and the remaining codes are still
                        ' processed and saved.
                        bGTDUpdateErr = True
                    End Try
                End If
            Next

            If bGTDDataChanged Then
                ' AcceptChanges after the save marks the edited rows unchanged, so they are not
                ' treated as pending edits afterwards.
                Call TwoWay.UpdateTable(dtPMS)
                dtPMS.AcceptChanges()
            End If
        End If

        If bGTDUpdateErr Then
            Call MsgBox(m_sMsg_0x96581a24_Error_while_updating_GTD_indica & " " & vbNewLine & _
               m_sMsg_0x35f33380_Please_review_the_discrepancy_r, MsgBoxStyle.OkOnly)
        End If

    End Sub

    ''' <summary>
    ''' Handles the Refresh button and is also called from Load. It rebuilds all four comparisons,
    ''' each in its own Try so that one failure shows its message and the rest still run. It then
    ''' prints either every row or only the discrepancies, depending on the checkbox.
    ''' </summary>
    Private Sub pbPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRefresh.Click

        Cursor.Current = Cursors.WaitCursor

        Try
            Call CompareCRSVsPMSRoomTypeHdrData()
        Catch ex As Exception
            MsgBox(m_sMsg_0x469926bd_Error_while_comparing_CRS_Vs_PM)
        End Try

        Try
            Call CompareCRSVsPMSRateHdrData()
        Catch ex As Exception
            MsgBox(m_sMsg_0x4699dd3d_Error_while_comparing_CRS_Vs_PM)
        End Try

        Try
            Call CompareCRSVsPMSRateRoomTypeComboData()
        Catch ex As Exception
            MsgBox(m_sMsg_0xef5c4954_Error_while_comparing_CRS_Vs_PM)
        End Try

        Try
            Call CompareCRSVsPMSRateSendGTDData()
        Catch ex As Exception
            MsgBox(m_sMsg_0xfc6bc605_Error_while_comparing_CRS_Vs_PM)
        End Try

        Try
            If chkIncMatchingRecs.Checked Then
                Call Print(True)
            Else
                Call Print(False)
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Builds the report header table from the CRS master info, then sends the comparison tables to
    ''' RefreshReports. When blnPrintAllRecords is False, only rows with DiscrepancyFlag True are
    ''' sent.
    ''' </summary>
    Private Sub Print(Optional ByVal blnPrintAllRecords As Boolean = False)
        Dim i As Integer

        ' If dtCRSRLMasterInfo is Nothing, the For Each throws and the empty Catch leaves DT with
        ' its columns but no rows, so the report still renders with an empty header.
        Try
            Dim drNewRow As DataRow
            DT = New DataTable
            DT.Columns.Add("SequenceNum", GetType(String))
            DT.Columns.Add("PropertyID", GetType(Integer))
            DT.Columns.Add("HotelCode", GetType(String))
            DT.Columns.Add("HotelName", GetType(String))
            DT.Columns.Add("Vendor", GetType(String))
            For Each drRow As DataRow In dtCRSRLMasterInfo.Rows
                drNewRow = DT.NewRow
                drNewRow("SequenceNum") = drRow("SequenceNum")
                drNewRow("PropertyID") = drRow("PropertyID")
                drNewRow("HotelCode") = drRow("HotelCode")
                drNewRow("HotelName") = drRow("HotelName")
                drNewRow("Vendor") = drRow("Vendor")
                DT.Rows.Add(drNewRow)
            Next
        Catch ex As Exception

        End Try
        If DT Is Nothing Then
            Call MsgBox(m_sMsg_0x30b2370e_No_data_available_to_print, MsgBoxStyle.Information)
            Exit Sub
        End If

        ' Print-all mode passes the live comparison tables, so the report shows Matching rows
        ' alongside the discrepancies.
        If blnPrintAllRecords Then
            Call RefreshReports(DT, dtCompareRT, dtCompareRate, dtCompareRatePlanRT, dtCompareRateSendGTD)
            Exit Sub
        End If

        ' Filtered mode copies each comparison table's schema and its flagged rows into a new
        ' table. Not Matching, Missing and Compare Error rows all carry the flag. For example, 10
        ' room type rows of which 3 are flagged give a dtCRSRT with 3 rows, and the grid data is
        ' left untouched.
        Dim dtCRSRT As DataTable = dtCompareRT.Clone
        Dim dv As New DataView(dtCompareRT)
        dv.RowStateFilter = DataViewRowState.CurrentRows
        dv.RowFilter = "DiscrepancyFlag=True"
        For i = 0 To dv.Count - 1
            Dim dr As DataRow = dv.Item(i).Row
            Dim drNew As DataRow = dtCRSRT.NewRow
            drNew.ItemArray = dr.ItemArray
            dtCRSRT.Rows.Add(drNew)
        Next

        Dim dtCRSRate As DataTable = dtCompareRate.Clone
        dv = New DataView(dtCompareRate)
        dv.RowStateFilter = DataViewRowState.CurrentRows
        dv.RowFilter = "DiscrepancyFlag=True"
        For i = 0 To dv.Count - 1
            Dim dr As DataRow = dv.Item(i).Row
            Dim drNew As DataRow = dtCRSRate.NewRow
            drNew.ItemArray = dr.ItemArray
            dtCRSRate.Rows.Add(drNew)
        Next

        Dim dtCRSRATERTCombos As DataTable = dtCompareRatePlanRT.Clone
        dv = New DataView(dtCompareRatePlanRT)
        dv.RowStateFilter = DataViewRowState.CurrentRows
        dv.RowFilter = "DiscrepancyFlag=True"
        For i = 0 To dv.Count - 1
            Dim dr As DataRow = dv.Item(i).Row
            Dim drNew As DataRow = dtCRSRATERTCombos.NewRow
            drNew.ItemArray = dr.ItemArray
            dtCRSRATERTCombos.Rows.Add(drNew)
        Next

        Dim dtCRSSendGTD As DataTable = dtCompareRateSendGTD.Clone
        dv = New DataView(dtCompareRateSendGTD)
        dv.RowStateFilter = DataViewRowState.CurrentRows
        dv.RowFilter = "DiscrepancyFlag=True"
        For i = 0 To dv.Count - 1
            Dim dr As DataRow = dv.Item(i).Row
            Dim drNew As DataRow = dtCRSSendGTD.NewRow
            drNew.ItemArray = dr.ItemArray
            dtCRSSendGTD.Rows.Add(drNew)
        Next

        ' Because the filtered combo copy can be empty, ShowComboRpt may be False here even when
        ' the combo grid shows Matching rows.
        Call RefreshReports(DT, dtCRSRT, dtCRSRate, dtCRSRATERTCombos, dtCRSSendGTD)
    End Sub

    ''' <summary>
    ''' Applies CRS rate levels and GTD indicators to the PMS after several checks. The logged-in
    ''' EmployeeID must be 1, the two-way device must be active when the license flag requires it,
    ''' and the user must confirm. Each update runs only when its own data is present, and the
    ''' rate-level update also needs rate level enabled. If either update ran, the rate header and
    ''' GTD comparisons are rebuilt and the report is reprinted. Room type and combo comparisons are
    ''' not rerun, since neither update touches them.
    ''' </summary>
    Private Sub pbProcess_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbProcess.Click

        Try
            ' Any login whose EmployeeID is not 1 is refused here with the invalid-rights message,
            ' before anything is checked or written.
            If Globals.VM_EmpLogIn.EmployeeID <> 1 Then
                Call MsgBox(m_sMsg_0xf15a829a_Option_not_available_for_your_L & vbNewLine & m_sMsg_0x151695bf_Please_call_support, MsgBoxStyle.OkOnly, m_sMsg_0x7fb902f1_Invalid_User_Rights)
                Exit Sub
            End If

            ' When the CRZalriTro2 license flag is set, the CR2 device must report active before
            ' anything is written.
            If Globals.LicenseKey.CRZalriTro2 AndAlso (Not Globals.DeviceServer.isDevActive("CR2", 15000)) Then
                Call MsgBox(m_sMsg_0xd954de31_Two_Way_interface_is_not_active, MsgBoxStyle.OkOnly, m_sMsg_0x407fa361_Failed)
                Cursor.Current = Cursors.Default
                Exit Sub
            End If

            ' vbNewLine fills the {0} placeholder, so the prompt shows on two lines. Answering No
            ' leaves the form unchanged.
            If MsgBox(String.Format(m_sMsg_0x4a6e4fc4_This_process_will_update_RateLe, vbNewLine), MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                Dim blnApplied As Boolean = False

                Cursor.Current = Cursors.WaitCursor

                ' These checks repeat the guards inside ApplyCRSRateLevelAssociation so the user
                ' gets the reason here. blnApplied stays False for a step that is skipped.
                If dtCRSRLRateHeaders Is Nothing OrElse (dtCRSRLRateHeaders IsNot Nothing AndAlso dtCRSRLRateHeaders.Rows.Count = 0) Then
                    Call MsgBox(m_sMsg_0x59802aaa_No_Rate_Level_association_data_, MsgBoxStyle.Information)
                ElseIf Not mblnRateLevelEnabled Then
                    Call MsgBox(m_sMsg_0xe343cd71_Rate_Level_is_not_enabled_so_c, MsgBoxStyle.OkOnly, m_sMsg_0x407fa361_Failed)
                Else
                    blnApplied = True
                    Call ApplyCRSRateLevelAssociation()
                End If

                ' The GTD step is independent of the rate-level step and runs even when the
                ' rate-level update was refused.
                If dtCRSRLRatePlansGTDChangeHeaders Is Nothing OrElse (dtCRSRLRatePlansGTDChangeHeaders IsNot Nothing AndAlso dtCRSRLRatePlansGTDChangeHeaders.Rows.Count = 0) Then
                    Call MsgBox(m_sMsg_0xfa86d93a_No_GTD_indicator_data_available, MsgBoxStyle.Information)
                Else
                    blnApplied = True
                    Call ApplyCRSGTDIndicator()
                End If

                Try
                    ' Only the two comparisons that the updates can change are rebuilt. They
                    ' re-query PMS data, so the refreshed grids and report show the values just
                    ' saved.
                    If blnApplied Then
                        Call MsgBox(m_sMsg_0x62201ca5_Updated_RateLevels_and_GTD_indi)
                        Call CompareCRSVsPMSRateHdrData()
                        Call CompareCRSVsPMSRateSendGTDData()

                        If chkIncMatchingRecs.Checked Then
                            Call Print(True)
                        Else
                            Call Print(False)
                        End If
                    End If
                Catch ex As Exception
                    ' The exception text is appended directly to the refresh message.
                    MsgBox(m_sMsg_0x9c34417d_Error_while_refreshing_the_Disc & ex.Message)
                End Try

                Cursor.Current = Cursors.Default
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        ' The wait cursor is reset whichever path is taken, including an early return for rights
        ' or device state.
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub pbShowRmType_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbShowRmType.Click
    End Sub

    Private Sub btnShowPlanCodes_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnShowPlanCodes.Click
    End Sub

    Private Sub btnShowRTPCCombos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShowRTPCCombos.Click
    End Sub

    Private Sub pbShowSendGTD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbShowSendGTD.Click
    End Sub

    ''' <summary>
    ''' Hover feedback for the Refresh button: a translated image is shown on mouse enter, and
    ''' another one replaces it on mouse leave.
    ''' </summary>
    Private Sub btnRefre_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRefresh.MouseEnter
        btnRefresh.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbRefresh_B")
    End Sub
    Private Sub btnRefre_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRefresh.MouseLeave
        btnRefresh.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbRefresh_G")
    End Sub
    ''' <summary>
    ''' Hover feedback for the Process button, using the same image-swap pattern as the Refresh
    ''' button.
    ''' </summary>
    Private Sub pbProcess_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbProcess.MouseEnter
        pbProcess.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbProcess_B")
    End Sub
    Private Sub btnProcess_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbProcess.MouseLeave
        pbProcess.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbProcess_G")
    End Sub

End Class
