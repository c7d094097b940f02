' Lets the user maintain plan codes in a grid: each row links a discount code to a plan code,
' lookup codes and interface flags, and the rows are written back to the database through
' Business.TwoWay. Load reads the feature flags, then SetupGrid loads the plan-code DataTable,
' lays out the columns and fills one grid row per table row. Grid edits set a hidden per-row flag,
' and SaveRecords copies only flagged rows back into the DataTable before sending its changes. The
' Populate and UnAssign buttons save and reload the grid before opening the follow-up dialog. Text
' comparison is case-insensitive for the whole file, including the plan-code matching in those
' button handlers.
Option Compare Text
Imports C1.Win.C1FlexGrid
Imports BelroVan.Business
Public Class frmSetPlanCode

    ''' <summary>
    ''' Plan-code rows loaded by SetupGrid and replaced on each reload. Grid rows carry its
    ''' TW_PlanCodeID in hidden column 0, which SaveRecords, DeleteRow and btnTaxExempt_Click use to
    ''' find the matching DataRow.
    ''' </summary>
    Private mdtPlanCodes As DataTable
    ''' <summary>
    ''' Lookup lists for the discount, market segment, reason and referral columns. Each one stays
    ''' Nothing if its lookup failed to load.
    ''' </summary>
    Private marrDiscount As ArrayList
    Private marrMktSeg As ArrayList
    Private marrReasonCode As ArrayList
    Private marrRefCode As ArrayList
    ''' <summary>
    ''' Set to -1 in Load and decremented each time a row is appended to the grid.
    ''' </summary>
    Private mInsertPlanCodeID As Integer
    ''' <summary>
    ''' False until Load finishes. Until then grdPCode_AfterEdit ignores edits, so they are not
    ''' flagged for saving.
    ''' </summary>
    Private m_bFormLoaded As Boolean
    Private m_StartLoc As Point = New Point(0, 0)
    ''' <summary>
    ''' Feature flags read once in Load. They decide the OB plan-code handling and which columns are
    ''' shown.
    ''' </summary>
    Private mblnEnableOverbooking As Boolean
    Private mblnRateLevelEnabled As Boolean = False
    Private mblnEnablePlanPkgMap As Boolean = False

#Region "Translatable Text"
    ''' <summary>
    ''' Default texts for message boxes and column headers. SetupGrid copies the header texts into
    ''' row 0 after Load has run TranslateForm, so the values they hold at that point are what
    ''' appears.
    ''' </summary>
    Public m_sMsg_Remove As String = "Remove"
    Public m_sMsg_This_discount_code_will_b As String = "This discount code will be set to inactive. Continue?"
    Public m_sMsg_OB_Plan_Code_is_reserved As String = "OB Plan Code is reserved only when the overbooking is enabled."
    Public m_sMsg_PlanCode As String = "PlanCode"
    Public m_sMsg_should_NOT_be_used_with_T As String = "should NOT be used with Two Way Interface!"
    Public m_sMsg_VM_Disc As String = "VM Disc"
    Public m_sMsg_BW_Plan As String = "BW Plan"
    Public m_sMsg_Desc As String = "Desc"
    Public m_sMsg_Active As String = "Active"
    Public m_sMsg_Last_Rm As String = "Last Rm"
    Public m_sMsg_Req As String = "Req"
    Public m_sMsg_Mkt_Seg As String = "Mkt Seg"
    Public m_sMsg_Reason_CD As String = "Reason CD"
    Public m_sMsg_Ref_CD As String = "Ref CD"
    Public m_sMsg_Update_Rate As String = "Update Rate"
    Public m_sMsg_Update_Status As String = "Update Status"
    Public m_sMsg_Update_Guarantee As String = "Update Guarantee"
    Public m_sMsg_Private As String = "Private"
    Public m_sMsg_Incl_Tax As String = "Incl Tax"
    Public m_sMsg_Pkg_Code As String = "Pkg Code"
    Public m_sMsg_Post_Daily As String = "Post Daily"
#End Region

    ''' <summary>
    ''' Read by Load to position the form, so it must be set before the form is shown.
    ''' </summary>
    Public Property StartingLoc() As Point
        Get
            Return m_StartLoc
        End Get
        Set(ByVal strtLoc As Point)
            m_StartLoc = strtLoc
        End Set
    End Property

#Region "Form Setup"
    ''' <summary>
    ''' The flags must be read before SetupGrid, because its column visibility and widths depend on
    ''' them.
    ''' </summary>
    Private Sub frmSetPlanCode_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Globals.Translate.TranslateForm(Me)
        ' Only the header field is changed, so the column header shows "CRS Plan" instead of "BW
        ' Plan".
        If Globals.VM_TW.IsSureStay Then
            Me.m_sMsg_BW_Plan = Me.m_sMsg_BW_Plan.Replace("BW", "CRS")
        End If

        Me.Location = m_StartLoc
        mblnEnableOverbooking = TwoWay.GetEnableOverBooking
        mblnRateLevelEnabled = TwoWay.GetRateLevelEnabled
        mblnEnablePlanPkgMap = TwoWay.GetEnablePlanPkgMap()
        Call SetupGrid()

        ' Setting m_bFormLoaded last keeps the grid setup from counting as user edits.
        mInsertPlanCodeID = -1
        m_bFormLoaded = True

    End Sub

    ''' <summary>
    ''' Columns: 0 holds the hidden TW_PlanCodeID; 1 the discount code; 2 the plan code; 3 the
    ''' description; 4–6 the active and requirement flags; 7–9 the lookup IDs; 10–12 the update
    ''' flags; 13 private; 14 tax inclusive; 15 the package code; 16 post daily; 17 the hidden "row
    ''' changed" flag. The method is also called again to reload after a save.
    ''' </summary>
    Private Sub SetupGrid()

        ' The empty argument is passed straight to GetPlanCodes. The whole table is reloaded, so
        ' any unsaved DataTable state is dropped.
        mdtPlanCodes = Business.TwoWay.GetPlanCodes("")

        ' Setting the count to 2 also discards rows from an earlier load. This leaves the header
        ' row plus one row, and the loop below writes data from row 1 while adding one row per
        ' record. With 3 records, rows 1–3 hold data and row 4 stays blank as the entry row.
        grdPCode.Rows.Count = 2
        grdPCode.Cols.Count = 18

        ' Column 0 holds the database key and column 17 the change flag. Both are hidden and
        ' read-only so only code sets them.
        grdPCode.Cols(0).AllowEditing = False
        grdPCode.Cols(0).Visible = False

        grdPCode.Cols(17).AllowEditing = False
        grdPCode.Cols(17).Visible = False

        Call modUtilities.PaintGrid(grdPCode, 0, 1, 0, grdPCode.Cols.Count - 1, -1, -1, -1, -1)

        grdPCode.GetCellRange(0, 1, 0, 16).StyleNew.WordWrap = True
        grdPCode.Cols(1).Width = 50
        grdPCode.Cols(2).Width = 50
        grdPCode.Cols(3).Width = 134
        grdPCode.Cols(4).Width = 50
        grdPCode.Cols(5).Width = 46
        grdPCode.Cols(6).Width = 42
        grdPCode.Cols(7).Width = 50
        grdPCode.Cols(8).Width = 50
        grdPCode.Cols(9).Width = 50
        grdPCode.Cols(10).Width = 62
        grdPCode.Cols(11).Width = 62
        grdPCode.Cols(12).Width = 62
        grdPCode.Cols(13).Width = 48
        grdPCode.Cols(14).Width = 48


        ' The package-code and post-daily columns are shown only when plan-package mapping is
        ' enabled.
        If mblnEnablePlanPkgMap = True Then
            grdPCode.Cols(15).Width = 50
            grdPCode.Cols(16).Width = 50
        Else
            grdPCode.Cols(15).AllowEditing = False
            grdPCode.Cols(15).Visible = False
            grdPCode.Cols(16).AllowEditing = False
            grdPCode.Cols(16).Visible = False
        End If


        grdPCode.Rows(0).Height = 43
        grdPCode.Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
        grdPCode.Cols(2).TextAlignFixed = TextAlignEnum.CenterCenter
        grdPCode.Cols(3).TextAlignFixed = TextAlignEnum.CenterCenter
        grdPCode.Cols(4).TextAlignFixed = TextAlignEnum.CenterCenter
        grdPCode.Cols(5).TextAlignFixed = TextAlignEnum.CenterCenter
        grdPCode.Cols(6).TextAlignFixed = TextAlignEnum.CenterCenter
        grdPCode.Cols(7).TextAlignFixed = TextAlignEnum.CenterCenter
        grdPCode.Cols(8).TextAlignFixed = TextAlignEnum.CenterCenter
        grdPCode.Cols(9).TextAlignFixed = TextAlignEnum.CenterCenter
        grdPCode.Cols(10).TextAlignFixed = TextAlignEnum.CenterCenter
        grdPCode.Cols(11).TextAlignFixed = TextAlignEnum.CenterCenter
        grdPCode.Cols(12).TextAlignFixed = TextAlignEnum.CenterCenter
        grdPCode.Cols(13).TextAlignFixed = TextAlignEnum.CenterCenter
        grdPCode.Cols(14).TextAlignFixed = TextAlignEnum.CenterCenter
        grdPCode.Cols(15).TextAlignFixed = TextAlignEnum.CenterCenter
        grdPCode.Cols(16).TextAlignFixed = TextAlignEnum.CenterCenter


        grdPCode.Cols(1).TextAlign = TextAlignEnum.LeftCenter
        grdPCode.Cols(2).TextAlign = TextAlignEnum.LeftCenter
        grdPCode.Cols(3).TextAlign = TextAlignEnum.LeftCenter
        grdPCode.Cols(4).TextAlign = TextAlignEnum.CenterCenter
        grdPCode.Cols(5).TextAlign = TextAlignEnum.CenterCenter
        grdPCode.Cols(6).TextAlign = TextAlignEnum.CenterCenter
        grdPCode.Cols(7).TextAlign = TextAlignEnum.LeftCenter
        grdPCode.Cols(8).TextAlign = TextAlignEnum.LeftCenter
        grdPCode.Cols(9).TextAlign = TextAlignEnum.LeftCenter
        grdPCode.Cols(10).TextAlign = TextAlignEnum.CenterCenter
        grdPCode.Cols(11).TextAlign = TextAlignEnum.CenterCenter
        grdPCode.Cols(12).TextAlign = TextAlignEnum.CenterCenter
        grdPCode.Cols(13).TextAlign = TextAlignEnum.CenterCenter
        grdPCode.Cols(14).TextAlign = TextAlignEnum.CenterCenter
        'New TAX EXEMPT Column
        grdPCode.Cols(14).TextAlign = TextAlignEnum.LeftCenter
        grdPCode.Cols(14).TextAlign = TextAlignEnum.CenterCenter
        ' Headers are assigned by column index, so the order here must match the column layout
        ' used in the loops below and in SaveRecords.
        grdPCode(0, 1) = m_sMsg_VM_Disc
        grdPCode(0, 2) = m_sMsg_BW_Plan
        grdPCode(0, 3) = m_sMsg_Desc
        grdPCode(0, 4) = m_sMsg_Active
        grdPCode(0, 5) = m_sMsg_Last_Rm
        grdPCode(0, 6) = m_sMsg_Req
        grdPCode(0, 7) = m_sMsg_Mkt_Seg
        grdPCode(0, 8) = m_sMsg_Reason_CD
        grdPCode(0, 9) = m_sMsg_Ref_CD
        grdPCode(0, 10) = m_sMsg_Update_Rate
        grdPCode(0, 11) = m_sMsg_Update_Status
        grdPCode(0, 12) = m_sMsg_Update_Guarantee
        grdPCode(0, 13) = m_sMsg_Private
        grdPCode(0, 14) = m_sMsg_Incl_Tax
        grdPCode(0, 15) = m_sMsg_Pkg_Code
        grdPCode(0, 16) = m_sMsg_Post_Daily

        ' The data types make the Boolean columns display as check boxes. They also make the ID
        ' columns hold integers, which the DataMaps set in MapComboBoxesToGrid key on.
        grdPCode.Cols(0).DataType = GetType(System.Int32)
        grdPCode.Cols(1).DataType = GetType(System.Int32)
        grdPCode.Cols(2).DataType = GetType(System.String)
        grdPCode.Cols(3).DataType = GetType(System.String)
        grdPCode.Cols(4).DataType = GetType(System.Boolean)
        grdPCode.Cols(5).DataType = GetType(System.Boolean)
        grdPCode.Cols(6).DataType = GetType(System.Boolean)
        grdPCode.Cols(7).DataType = GetType(System.Int32)
        grdPCode.Cols(8).DataType = GetType(System.Int32)
        grdPCode.Cols(9).DataType = GetType(System.Int32)
        grdPCode.Cols(10).DataType = GetType(System.Boolean)
        grdPCode.Cols(11).DataType = GetType(System.Boolean)
        grdPCode.Cols(12).DataType = GetType(System.Boolean)
        grdPCode.Cols(13).DataType = GetType(System.Boolean)
        grdPCode.Cols(14).DataType = GetType(System.Boolean)

        grdPCode.Cols(15).DataType = GetType(System.String)
        grdPCode.Cols(16).DataType = GetType(System.Boolean)

        grdPCode.Cols(17).DataType = GetType(System.Boolean)

        ' Column 3 widens to fill the space left by hidden columns. Hiding column 11 (62) turns
        ' 172 into 234, or 72 into 134. Hiding columns 15 and 16 (50 + 50) turns 72 into 172, or
        ' 134 into 234.
        If mblnRateLevelEnabled Then
            grdPCode.Cols(11).Visible = False
            If mblnEnablePlanPkgMap = True Then
                grdPCode.Cols(3).Width = 134
            Else
                grdPCode.Cols(3).Width = 234
            End If
        Else
            grdPCode.Cols(11).Visible = True
            If mblnEnablePlanPkgMap = True Then
                grdPCode.Cols(3).Width = 72
            Else
                grdPCode.Cols(3).Width = 172
            End If
        End If


        ' The lookup maps are attached before the rows are filled, so ID cells show their
        ' descriptions.
        Call SetupComboBoxes()

        Dim idx As Integer

        ' Grid row idx + 1 holds table row idx, because row 0 is the header.
        For idx = 0 To mdtPlanCodes.Rows.Count - 1
            grdPCode.Rows.Add()
            grdPCode(idx + 1, 0) = CInt(mdtPlanCodes.Rows(idx)("TW_PlanCodeID"))
            grdPCode(idx + 1, 1) = CInt(mdtPlanCodes.Rows(idx)("DiscountCodeID"))
            grdPCode(idx + 1, 2) = mdtPlanCodes.Rows(idx)("PlanCode")
            grdPCode(idx + 1, 3) = mdtPlanCodes.Rows(idx)("PlanCodeDesc")
            grdPCode(idx + 1, 4) = CBool(mdtPlanCodes.Rows(idx)("Active"))
            grdPCode(idx + 1, 5) = CBool(mdtPlanCodes.Rows(idx)("LastRoomInvReq"))
            grdPCode(idx + 1, 6) = CBool(mdtPlanCodes.Rows(idx)("ParticipationReq"))
            ' Nullable lookup IDs are left empty in the grid when the database value is DBNull.
            ' SaveRecords turns empty or "0" back into DBNull.
            If mdtPlanCodes.Rows(idx)("MarketSegmentID") IsNot Convert.DBNull Then
                grdPCode(idx + 1, 7) = CInt(mdtPlanCodes.Rows(idx)("MarketSegmentID"))
            Else
                grdPCode(idx + 1, 7) = Nothing
            End If
            If mdtPlanCodes.Rows(idx)("ReasonCodeID") IsNot Convert.DBNull Then
                grdPCode(idx + 1, 8) = CInt(mdtPlanCodes.Rows(idx)("ReasonCodeID"))
            Else
                grdPCode(idx + 1, 8) = Nothing
            End If
            If mdtPlanCodes.Rows(idx)("ReferralMethodID") IsNot Convert.DBNull Then
                grdPCode(idx + 1, 9) = CInt(mdtPlanCodes.Rows(idx)("ReferralMethodID"))
            Else
                grdPCode(idx + 1, 9) = Nothing
            End If
            ' A null package code becomes an empty string, which SaveRecords writes back as an
            ' empty upper-case string rather than DBNull.
            If mdtPlanCodes.Rows(idx)("PackageCode") IsNot Convert.DBNull Then
                grdPCode(idx + 1, 15) = CStr(mdtPlanCodes.Rows(idx)("PackageCode"))
            Else
                grdPCode(idx + 1, 15) = ""
            End If
            grdPCode(idx + 1, 10) = CBool(mdtPlanCodes.Rows(idx)("UpdateCRSRates"))
            grdPCode(idx + 1, 11) = CBool(mdtPlanCodes.Rows(idx)("UpdateCRSStatus"))
            grdPCode(idx + 1, 12) = CBool(mdtPlanCodes.Rows(idx)("UpdateCRSGuarantee"))

            grdPCode(idx + 1, 13) = CBool(mdtPlanCodes.Rows(idx)("RatePrivate"))
            grdPCode(idx + 1, 14) = CBool(mdtPlanCodes.Rows(idx)("TaxInclusive"))
            grdPCode(idx + 1, 16) = CBool(mdtPlanCodes.Rows(idx)("PostDaily"))

            ' Freshly loaded rows start unchanged, so SaveRecords skips them unless the user edits
            ' them.
            grdPCode(idx + 1, 17) = False

        Next idx

    End Sub

    ''' <summary>
    ''' Each lookup is built in its own Try, so a failure leaves only that list Nothing and the
    ''' others still load. MapComboBoxesToGrid then gives that column an empty map.
    ''' </summary>
    Private Sub SetupComboBoxes()
        Try
            ' The final True argument is passed the same way for all four lists.
            marrDiscount = Utility.BuildComboArray("DiscountCode", "DiscountCode", "DiscountCodeID", "", "", "", "", True)
        Catch
        End Try

        'If the SalesMarketSegment table does not exists. Will get an error
        Try
            marrMktSeg = Utility.BuildComboArray("SalesMarketSegment", "MarketSegment", "MarketSegID", "", "", "SegmentActive=1", "", True)
        Catch
        End Try

        'IF the SalesReasonForStay table does not exists. Will get an error
        Try
            marrReasonCode = Utility.BuildComboArray("SalesReasonForStay", "ReasonCode", "ReasonCodeID", "", "", "ReasonActive=1", "", True)
        Catch
        End Try

        'If the SalesReferralCode table does not exist. Will get an error.
        Try
            marrRefCode = Utility.BuildComboArray("SalesReferralCode", "ReferralCode", "ReferralCodeID", "", "", "ReferralActive=1", "", True)
        Catch
        End Try
        Call MapComboBoxesToGrid()

    End Sub

    ''' <summary>
    ''' Converts each lookup list into an ID-to-description Hashtable and sets it as the column
    ''' DataMap. The grid then shows descriptions while the cell value stays the integer ID.
    ''' Hashtable.Add throws if a list contains the same ID twice.
    ''' </summary>
    Private Sub MapComboBoxesToGrid()
        Dim ht As New Hashtable
        Dim htReasonCode As New Hashtable
        Dim htRefCode As New Hashtable
        Dim htSegment As New Hashtable


        Dim temp As ComboArray

        If marrDiscount IsNot Nothing Then
            For Each temp In marrDiscount
                ht.Add(temp.ID, temp.Description)
            Next
        End If

        If marrMktSeg IsNot Nothing Then
            For Each temp In marrMktSeg
                htSegment.Add(temp.ID, temp.Description)
            Next
        End If

        If marrReasonCode IsNot Nothing Then
            For Each temp In marrReasonCode
                htReasonCode.Add(temp.ID, temp.Description)
            Next
        End If

        If marrRefCode IsNot Nothing Then
            For Each temp In marrRefCode
                htRefCode.Add(temp.ID, temp.Description)
            Next
        End If

        ' Only columns 1 and 7–9 are mapped; the other columns show their raw values.
        grdPCode.Cols(1).DataMap = ht
        grdPCode.Cols(7).DataMap = htSegment
        grdPCode.Cols(8).DataMap = htReasonCode
        grdPCode.Cols(9).DataMap = htRefCode

    End Sub

#End Region

#Region "Save and Cancel Button"

    ''' <summary>
    ''' Closes without saving. Edits and pending row deletions stay only in memory.
    ''' </summary>
    Private Sub pbCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles pbCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Changes reach the database only through SaveRecords. It runs before the dialog closes with
    ''' OK.
    ''' </summary>
    Private Sub pbOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles pbOK.Click
        Call SaveRecords()
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' The hover handlers swap the button images between the "_B" and "_G" variants of the
    ''' translated picture set.
    ''' </summary>
    Private Sub pbCancel_MouseEnter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles pbCancel.MouseEnter
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_B")
    End Sub

    Private Sub pbCancel_MouseLeave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles pbCancel.MouseLeave
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_G")
    End Sub

    Private Sub pbOK_MouseEnter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles pbOK.MouseEnter
        pbOK.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbOK_B")
    End Sub

    Private Sub pbOK_MouseLeave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles pbOK.MouseLeave
        pbOK.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbOK_G")
    End Sub

    ''' <summary>
    ''' Copies flagged grid rows into mdtPlanCodes, then sends the table's changes through
    ''' Business.TwoWay.UpdateTable. Rows with ID -1 become new DataRows, and other rows update the
    ''' DataRow with the same TW_PlanCodeID. Nothing is sent unless a row was processed or a DataRow
    ''' was deleted.
    ''' </summary>
    Private Sub SaveRecords()
        Dim strFilter As String
        Dim dvPCode As DataView

        Dim bModFlag As Boolean


        Dim drv As DataRowView

        Dim idx As Integer
        Dim dr As DataRow

        ' Row 0 is the header, so scanning starts at row 1.
        For idx = 1 To grdPCode.Rows.Count - 1
            ' Only rows flagged by AfterEdit or by the row-adding code are saved. CBool of an
            ' empty cell is False, so the blank entry row is skipped.
            If CBool(grdPCode(idx, 17)) Then
                ' A row needs a discount code greater than zero to be saved. Flagged rows without
                ' one are ignored and stay only in the grid.
                If Trim(grdPCode(idx, 1)) <> "" AndAlso CInt(grdPCode(idx, 1)) > 0 Then
                    ' -1 marks a row that has not been saved yet, whether added by key press, by
                    ' BeforeEdit, or set by AfterEdit on the blank entry row.
                    If CInt(grdPCode(idx, 0)) = -1 Then
                        bModFlag = True
                        dr = mdtPlanCodes.NewRow
                        dr("DiscountCodeID") = CInt(grdPCode(idx, 1))
                        dr("PlanCode") = CStr(grdPCode(idx, 2))
                        If CStr(grdPCode(idx, 3)) <> "" Then
                            dr("PlanCodeDesc") = CStr(grdPCode(idx, 3))
                        Else
                            dr("PlanCodeDesc") = " "
                        End If

                        ' For new rows an untouched check box cell is Nothing, and CStr gives "".
                        ' So Active, LastRoomInvReq and ParticipationReq default to True. A box
                        ' that was checked and then cleared holds False, giving "False", which
                        ' CBool stores as False.
                        If CStr(grdPCode(idx, 4)) = "" OrElse CStr(grdPCode(idx, 4)) = "0" Then
                            dr("Active") = True
                        Else
                            dr("Active") = CBool(grdPCode(idx, 4))
                        End If
                        If CStr(grdPCode(idx, 5)) = "" OrElse CStr(grdPCode(idx, 5)) = "0" Then
                            dr("LastRoomInvReq") = True
                        Else
                            dr("LastRoomInvReq") = CBool(grdPCode(idx, 5))
                        End If

                        If CStr(grdPCode(idx, 6)) = "" OrElse CStr(grdPCode(idx, 6)) = "0" Then
                            dr("ParticipationReq") = True
                        Else
                            dr("ParticipationReq") = CBool(grdPCode(idx, 6))
                        End If

                        ' An empty cell or an ID of 0 is stored as DBNull, matching how SetupGrid
                        ' loads null IDs.
                        If CStr(grdPCode(idx, 7)) = "" OrElse CStr(grdPCode(idx, 7)) = "0" Then
                            dr("MarketSegmentID") = Convert.DBNull
                        Else
                            dr("MarketSegmentID") = CInt(grdPCode(idx, 7))
                        End If

                        If CStr(grdPCode(idx, 8)) = "" OrElse CStr(grdPCode(idx, 8)) = "0" Then
                            dr("ReasonCodeID") = Convert.DBNull
                        Else
                            dr("ReasonCodeID") = CInt(grdPCode(idx, 8))
                        End If

                        If CStr(grdPCode(idx, 9)) = "" OrElse CStr(grdPCode(idx, 9)) = "0" Then
                            dr("ReferralMethodID") = Convert.DBNull
                        Else
                            dr("ReferralMethodID") = CInt(grdPCode(idx, 9))
                        End If

                        dr("UpdateCRSRates") = CBool(grdPCode(idx, 10))
                        dr("UpdateCRSStatus") = CBool(grdPCode(idx, 11))
                        dr("UpdateCRSGuarantee") = CBool(grdPCode(idx, 12))

                        If CStr(grdPCode(idx, 13)) = "" OrElse CStr(grdPCode(idx, 13)) = "0" Then
                            dr("RatePrivate") = False
                        Else
                            dr("RatePrivate") = CBool(grdPCode(idx, 13))
                        End If

                        If CStr(grdPCode(idx, 14)) = "" OrElse CStr(grdPCode(idx, 14)) = "0" Then
                            dr("TaxInclusive") = False
                        Else
                            dr("TaxInclusive") = CBool(grdPCode(idx, 14))
                        End If

                        ' Package codes are always stored in upper case. An empty cell gives an
                        ' empty string.
                        dr("PackageCode") = UCase(CStr(grdPCode(idx, 15)))

                        If CStr(grdPCode(idx, 16)) = "" OrElse CStr(grdPCode(idx, 16)) = "0" Then
                            dr("PostDaily") = False
                        Else
                            dr("PostDaily") = CBool(grdPCode(idx, 16))
                        End If

                        ' The new row is added in the Added state. UpdateTable later receives it
                        ' through GetChanges.
                        mdtPlanCodes.Rows.Add(dr)
                    Else
                        bModFlag = True

                        ' Repeats the discount check and also requires a key in column 0. The key
                        ' becomes the row filter below.
                        If CStr(grdPCode(idx, 0)) <> "" AndAlso Trim(grdPCode(idx, 1)) <> "" AndAlso CInt(grdPCode(idx, 1)) > 0 Then
                            strFilter = "TW_PlanCodeID=" & CStr(grdPCode(idx, 0))
                            ' The view filters on TW_PlanCodeID, so at most the DataRow with that
                            ' key is edited. Rows already deleted are excluded by CurrentRows.
                            dvPCode = New DataView(mdtPlanCodes, strFilter, "TW_PlanCodeID", DataViewRowState.CurrentRows)

                            For Each drv In dvPCode
                                drv.BeginEdit()
                                drv("DiscountCodeID") = CInt(grdPCode(idx, 1))
                                drv("PlanCode") = CStr(grdPCode(idx, 2))
                                If CStr(grdPCode(idx, 3)) <> "" Then
                                    drv("PlanCodeDesc") = CStr(grdPCode(idx, 3))
                                Else
                                    drv("PlanCodeDesc") = " "
                                End If
                                ' Unlike new rows, existing rows take these three flags directly
                                ' from the cell, so an empty cell converts to False.
                                drv("Active") = CBool(grdPCode(idx, 4))
                                drv("LastRoomInvReq") = CBool(grdPCode(idx, 5))
                                drv("ParticipationReq") = CBool(grdPCode(idx, 6))

                                ' These conditions use And instead of AndAlso, so both sides are
                                ' always evaluated. An empty or "0" cell still gives DBNull.
                                If Trim(grdPCode(idx, 7)) <> "" And Trim(grdPCode(idx, 7)) <> "0" Then
                                    drv("MarketSegmentID") = CInt(grdPCode(idx, 7))
                                Else
                                    drv("MarketSegmentID") = Convert.DBNull
                                End If

                                If Trim(grdPCode(idx, 8)) <> "" And Trim(grdPCode(idx, 8)) <> "0" Then
                                    drv("ReasonCodeID") = CInt(grdPCode(idx, 8))
                                Else
                                    drv("ReasonCodeID") = Convert.DBNull
                                End If

                                If Trim(grdPCode(idx, 9)) <> "" And Trim(grdPCode(idx, 9)) <> "0" Then
                                    drv("ReferralMethodID") = CInt(grdPCode(idx, 9))
                                Else
                                    drv("ReferralMethodID") = Convert.DBNull
                                End If

                                drv("UpdateCRSRates") = CBool(grdPCode(idx, 10))
                                drv("UpdateCRSStatus") = CBool(grdPCode(idx, 11))
                                drv("UpdateCRSGuarantee") = CBool(grdPCode(idx, 12))

                                If CStr(grdPCode(idx, 13)) = "" OrElse CStr(grdPCode(idx, 13)) = "0" Then
                                    drv("RatePrivate") = False
                                Else
                                    drv("RatePrivate") = CBool(grdPCode(idx, 13))
                                End If

                                If CStr(grdPCode(idx, 14)) = "" OrElse CStr(grdPCode(idx, 14)) = "0" Then
                                    drv("TaxInclusive") = False
                                Else
                                    drv("TaxInclusive") = CBool(grdPCode(idx, 14))
                                End If

                                drv("PackageCode") = UCase(CStr(grdPCode(idx, 15)))

                                If CStr(grdPCode(idx, 16)) = "" OrElse CStr(grdPCode(idx, 16)) = "0" Then
                                    drv("PostDaily") = False
                                Else
                                    drv("PostDaily") = CBool(grdPCode(idx, 16))
                                End If

                                drv.EndEdit()
                            Next
                        End If
                    End If
                End If
            End If
        Next

        ' Deletions made by DeleteRow need an update even when no grid row was flagged. A single
        ' Deleted DataRow is enough.
        For Each dr In mdtPlanCodes.Rows
            If dr.RowState = DataRowState.Deleted Then
                bModFlag = True
                Exit For
            End If
        Next

        ' AcceptChanges runs after the update so the sent changes are not sent again by a later
        ' save.
        If bModFlag Then
            Business.TwoWay.UpdateTable(mdtPlanCodes.GetChanges)
            mdtPlanCodes.AcceptChanges()
        End If
    End Sub

    ''' <summary>
    ''' Keyboard handling for the grid: adding rows and removing the current row.
    ''' </summary>
    Private Sub grdPCode_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles grdPCode.KeyDown
        Select Case eventArgs.KeyCode
            ' Insert always appends a new row at the bottom, marked new (-1) and flagged.
            ' SaveRecords still skips it until a discount code is chosen.
            Case Keys.Insert
                grdPCode.Rows.Add()
                grdPCode(grdPCode.Rows.Count - 1, 0) = -1
                grdPCode(grdPCode.Rows.Count - 1, 17) = True
                mInsertPlanCodeID += -1
            ' Down or Enter on the last row appends a row, so moving past the end opens a new
            ' entry line.
            Case Keys.Down, Keys.Return
                If grdPCode.Row = grdPCode.Rows.Count - 1 Then
                    grdPCode.Rows.Add()
                    grdPCode(grdPCode.Rows.Count - 1, 0) = -1
                    grdPCode(grdPCode.Rows.Count - 1, 17) = True
                    mInsertPlanCodeID += -1
                End If
            Case Keys.Delete
                ' Delete only acts when no cell editor is open, so the key still clears text while
                ' a cell is being edited.
                If grdPCode.Editor Is Nothing Then
                    If MsgBox(m_sMsg_Remove & " " & CStr(grdPCode(grdPCode.Row, 2)) & "?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        DeleteRow(CInt(grdPCode(grdPCode.Row, 0)), grdPCode.Row)
                    End If
                End If
            Case Else
        End Select
    End Sub

    ''' <summary>
    ''' Removes a grid row. A saved row (PlanCodeID &gt; 0) also marks its DataRow as Deleted, and
    ''' the database delete happens at the next UpdateTable call. Unsaved rows (-1) exist only in
    ''' the grid and are just removed.
    ''' </summary>
    Private Sub DeleteRow(ByVal PlanCodeID As Integer, ByVal iRow As Integer)
        Dim dr As DataRow

        ' The RowState check keeps the loop from reading the key of a row already marked Deleted,
        ' which would throw.
        If PlanCodeID > 0 Then
            For Each dr In mdtPlanCodes.Rows
                If dr.RowState <> DataRowState.Deleted AndAlso CInt(dr("TW_PlanCodeID")) = PlanCodeID Then
                    dr.Delete()
                End If
            Next dr
        End If

        grdPCode.RemoveItem(iRow)
    End Sub

    ''' <summary>
    ''' Flags every edited row for SaveRecords and enforces the rules for the reserved plan code
    ''' "OB".
    ''' </summary>
    Private Sub grdPCode_AfterEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdPCode.AfterEdit
        ' Guards against edits before Load has finished.
        If Not m_bFormLoaded Then Exit Sub
        grdPCode(eventArgs.Row, 17) = True


        ' The blank entry row left by SetupGrid has no key, so editing it marks it as a new row.
        If CStr(grdPCode(eventArgs.Row, 0)) = "" Then grdPCode(eventArgs.Row, 0) = -1


        Select Case eventArgs.Col
            Case 1
                ' Choosing a discount on a row whose plan code is "OB" (any case) goes through the
                ' same check as typing "OB" in column 2.
                If UCase(grdPCode(eventArgs.Row, 2)) = "OB" Then
                    If mblnEnableOverbooking Then
                        ' If the user agrees, the DiscountCode row is set inactive in the database
                        ' right away, before OK is pressed. The row's three update flags are then
                        ' cleared.
                        If MsgBox(m_sMsg_This_discount_code_will_b, MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                            'Set the current selected discount code to 0 the turn off overbooking
                            Business.Globals.SQLServer.ExecSQL("Update DiscountCode Set Active=0 Where DiscountCodeID = " & CStr(CInt(grdPCode(eventArgs.Row, 1))))

                            grdPCode(eventArgs.Row, 10) = False
                            grdPCode(eventArgs.Row, 11) = False
                            grdPCode(eventArgs.Row, 12) = False
                        Else
                            ' If the user declines, or overbooking is off, the plan code is
                            ' blanked so "OB" cannot stay on the row.
                            grdPCode(eventArgs.Row, 2) = ""
                            eventArgs.Cancel = True
                        End If
                    Else
                        MsgBox(m_sMsg_OB_Plan_Code_is_reserved, MsgBoxStyle.OkOnly)
                        grdPCode(eventArgs.Row, 2) = ""
                        eventArgs.Cancel = True
                    End If
                End If
            Case 2
                If UCase(grdPCode(eventArgs.Row, eventArgs.Col)) = "OB" Then
                    If mblnEnableOverbooking Then
                        If MsgBox(m_sMsg_This_discount_code_will_b, MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                            'Set the current selected discount code to 0 the turn off overbooking
                            Business.Globals.SQLServer.ExecSQL("Update DiscountCode Set Active=0 Where DiscountCodeID = " & CStr(CInt(grdPCode(eventArgs.Row, 1))))

                            grdPCode(eventArgs.Row, 10) = False
                            grdPCode(eventArgs.Row, 11) = False
                            grdPCode(eventArgs.Row, 12) = False
                        Else
                            grdPCode(eventArgs.Row, eventArgs.Col) = ""
                            eventArgs.Cancel = True
                        End If
                    Else
                        MsgBox(m_sMsg_OB_Plan_Code_is_reserved, MsgBoxStyle.OkOnly)
                        grdPCode(eventArgs.Row, eventArgs.Col) = ""
                        eventArgs.Cancel = True
                    End If
                End If
            ' On an "OB" row with overbooking enabled, any change to the update flags resets all
            ' three to False.
            Case 10, 11, 12
                If UCase(grdPCode(eventArgs.Row, 2)) = "OB" AndAlso mblnEnableOverbooking Then
                    grdPCode(eventArgs.Row, 10) = False
                    grdPCode(eventArgs.Row, 11) = False
                    grdPCode(eventArgs.Row, 12) = False
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Starting an edit in column 9 of the last row appends a new flagged row, so a blank row stays
    ''' below the one being filled.
    ''' </summary>
    Private Sub grdPCode_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdPCode.BeforeEdit
        If grdPCode.Row = grdPCode.Rows.Count - 1 Then
            If grdPCode.Col = 9 Then
                mInsertPlanCodeID += -1
                grdPCode.Rows.Add()
                grdPCode(grdPCode.Rows.Count - 1, 0) = -1
                grdPCode(grdPCode.Rows.Count - 1, 17) = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Calls TW_PRATE with fixed dates, rate code and numbers. The rPlans list is passed in but not
    ''' read afterwards.
    ''' </summary>
    Private Sub Button1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Button1.Click
        Dim dt As New DataTable
        Dim dStart As DateTime = New DateTime(2004, 9, 1)
        Dim dEnd As DateTime = New DateTime(2004, 9, 30)
        Dim rPlans As New ArrayList

        Business.TwoWay.TW_PRATE(rPlans, dStart, dEnd, 6, "RACK", 0)
    End Sub

    ''' <summary>
    ''' Calls PSPECIFIC and PGUARANTEE with fixed dates and arguments. The results are not shown.
    ''' </summary>
    Private Sub Button2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Button2.Click
        Dim dt As New DataTable
        Dim dArrival As DateTime = New DateTime(2004, 8, 1)
        Dim dDeparture As DateTime = New DateTime(2004, 8, 1)
        Business.TwoWay.PSPECIFIC(dArrival, dDeparture, 6, "RACK")
    End Sub

    Private Sub Button3_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Button3.Click
        Dim dt As New DataTable
        Dim dArrival As DateTime = New DateTime(2004, 5, 4)
        Dim dDeparture As DateTime = New DateTime(2005, 12, 15)
        Business.TwoWay.PGUARANTEE(dArrival, dDeparture, False)
    End Sub

    ''' <summary>
    ''' Runs PSTATUS for several fixed single days and one range, first with True and then with
    ''' False. Any exception is shown with its message, source and stack trace.
    ''' </summary>
    Private Sub Button4_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Button4.Click
        Dim dt As New DataTable

        Try
            Business.TwoWay.PSTATUS(New DateTime(2004, 8, 25, 0, 0, 0), New DateTime(2004, 8, 25, 0, 0, 0), 0, True)
            Business.TwoWay.PSTATUS(New DateTime(2004, 8, 26, 0, 0, 0), New DateTime(2004, 8, 26, 0, 0, 0), 0, True)
            Business.TwoWay.PSTATUS(New DateTime(2004, 8, 27, 0, 0, 0), New DateTime(2004, 8, 27, 0, 0, 0), 0, True)
            Business.TwoWay.PSTATUS(New DateTime(2004, 8, 15, 0, 0, 0), New DateTime(2004, 8, 30, 0, 0, 0), 0, True)
            Business.TwoWay.PSTATUS(New DateTime(2004, 8, 15, 0, 0, 0), New DateTime(2004, 8, 30, 0, 0, 0), 0, False)

        Catch ex As Exception
            MsgBox(ex.Message & ControlChars.CrLf & ControlChars.CrLf & ex.Source & ControlChars.CrLf & ControlChars.CrLf & ex.StackTrace, MsgBoxStyle.Exclamation, "PSTATUS")
        End Try
    End Sub

    ''' <summary>
    ''' Warns when a plan code from the listed set is typed into column 2, but does not cancel the
    ''' edit, so the value is still accepted.
    ''' </summary>
    Private Sub grdPCode_ValidateEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles grdPCode.ValidateEdit
        Try
            Select Case eventArgs.Col
                Case 2
                    Select Case UCase(grdPCode.Editor.Text)
                        ' Option Compare Text makes the match case-insensitive, and UCase also
                        ' upper-cases the text used in the message.
                        Case "1G", "2G", "3G", "4G", "5G", "6G" _
                            , "7G", "8G", "9G", "10G", "HP", "RACK"
                            MsgBox(m_sMsg_PlanCode & " '" & UCase(grdPCode.Editor.Text) & "' " & m_sMsg_should_NOT_be_used_with_T)
                    End Select
            End Select
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The popup needs a saved TW_PlanCodeID. So the grid is saved and reloaded first, then the row
    ''' is found again by its plan-code text, since reloading resets the grid rows.
    ''' </summary>
    Private Sub btnPopulate_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnPopulate.Click
        Dim sPlanct As String

        sPlanct = grdPCode(grdPCode.Row, 2)
        ' An empty plan code on the current row skips the save, the reload and the dialog.
        If sPlanct <> "" Then
            SaveRecords()
            SetupGrid()

            Dim row As Integer
            Dim bFound As Boolean = False
            'Loop through all the grid rows and match the plan code,
            'then focus the row
            For row = 1 To grdPCode.Rows.Count - 1
                ' Comparison is case-insensitive here. If several rows share the plan code, the
                ' last match becomes the current row.
                If sPlanct = grdPCode(row, 2) Then
                    grdPCode.Row = row
                    bFound = True
                End If
            Next

            ' The popup opens only for a row with a database key. Rows not saved for lack of a
            ' discount code keep -1 or no key.
            If bFound AndAlso CInt(grdPCode(grdPCode.Row, 0)) > 0 Then
                Dim frm As New frmSetTWPCPop
                frm.Mode = frmSetTWPCPop.PopulateMode.Populate
                frm.PlanCodeID = CInt(grdPCode(grdPCode.Row, 0))
                frm.ShowDialog()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same save, reload and find sequence as btnPopulate_Click, but it opens the popup in UnAssign
    ''' mode.
    ''' </summary>
    Private Sub btnUnAssign_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnUnAssign.Click
        Dim sPlanct As String

        sPlanct = grdPCode(grdPCode.Row, 2)
        If sPlanct <> "" Then
            SaveRecords()
            SetupGrid()

            Dim row As Integer
            Dim bFound As Boolean = False
            'Loop through all the grid rows and match the plan code,
            'then focus the row
            For row = 1 To grdPCode.Rows.Count - 1
                If sPlanct = grdPCode(row, 2) Then
                    grdPCode.Row = row
                    bFound = True
                End If
            Next

            If bFound AndAlso CInt(grdPCode(grdPCode.Row, 0)) > 0 Then
                Dim frm As New frmSetTWPCPop
                frm.Mode = frmSetTWPCPop.PopulateMode.UnAssign
                frm.PlanCodeID = CInt(grdPCode(grdPCode.Row, 0))
                frm.ShowDialog()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Edits the tax-exempt settings of the current saved row in the frmFroResMulti dialog. It
    ''' writes them straight to the database, separately from OK.
    ''' </summary>
    Private Sub btnTaxExempt_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnTaxExempt.Click

        If CInt(grdPCode(grdPCode.Row, 0)) > 0 Then

            ' The settings are read from the DataTable, not from grid columns, because these
            ' fields have no grid column.
            Dim dvTaxStat As New DataView(mdtPlanCodes, "TW_PlanCodeID=" & CStr(grdPCode(grdPCode.Row, 0)), "TW_PlanCodeID", DataViewRowState.CurrentRows)
            Dim frm As frmFroResMulti
            Dim drv As DataRowView
            If dvTaxStat.Count > 0 Then
                drv = dvTaxStat.Item(0)
                ' Concatenating "" turns a DBNull reason into an empty string before it is passed
                ' to the dialog.
                frm = New frmFroResMulti(CInt(drv("TaxStatus")), CInt(drv("ExemptFixFee")), CInt(drv("ExemptFlatTax")), CStr(drv("ExemptTaxReason") & ""), CStr(drv("PlanCode")))
                frm.Mode = 2
            Else
                Exit Sub
            End If

            ' Changes are written only when the dialog returns OK.
            If frm.ShowDialog(Me) = DialogResult.OK Then

                drv.BeginEdit()
                drv("TaxStatus") = frm.TaxStatus
                drv("ExemptFixFee") = frm.ExemptFixedFee
                drv("ExemptFlatTax") = frm.ExemptFlatTax
                drv("ExemptTaxReason") = frm.ExemptTaxReason
                drv.EndEdit()

                ' GetChanges covers the whole table, so this update also sends any DataRow
                ' deletions still pending from DeleteRow. Unflagged grid edits are not included,
                ' because SaveRecords has not copied them.
                Business.TwoWay.UpdateTable(mdtPlanCodes.GetChanges)
                mdtPlanCodes.AcceptChanges()
            End If

            frm.Dispose()
            drv = Nothing
        End If
    End Sub

#End Region

End Class
