' Lets the user link InnLink room types to one plan code or unlink them, depending on Mode. On
' load it fills the plan code, guarantee and cancellation combos and builds the room type grid
' from the server table for PlanCodeID. Changing the plan code resets the overrides and rebuilds
' the grid. OK validates the grid, then walks each grid row against each active season: checked
' rows are populated or unassigned, and unchecked rows go to the same update with its last flag
' True. Under the CRInnLink license it also sends upload requests through the device server.
' PlanCodeID and Mode must be set before the form loads, because Load and SetupGrid read them.
Option Compare Text

Imports BelroVan.Business

Public Class frm_ILSetPCPop
    Inherits System.Windows.Forms.Form

    Private m_dtRT As DataTable		' server-side source
    Private m_dv As DataView			' client-side, views into m_dtRT

    ''' <summary>
    ''' Never bound to a combo; SetupGrid uses it as the ID-to-name map for grid column 2, with a
    ''' blank entry of ID 0 put first.
    ''' </summary>
    Private marrRoomType As ArrayList
    Private marrPlanCode As ArrayList
    ''' <summary>
    ''' Each combo gets its own list, even where two lists hold the same codes, because combos bound
    ''' to one shared list under one binding context would move their selection together.
    ''' </summary>
    Private marrGTWD As ArrayList
    Private marrGTWE As ArrayList
    Private marrCPWD As ArrayList
    Private marrCPWE As ArrayList

    Public Enum PopulateMode As Integer
        Populate = 0
        UnAssign = 1
    End Enum

    ''' <summary>
    ''' Selected in cboPlanCode on load and used as the key for the grid's server query; it changes
    ''' when the user picks another plan code.
    ''' </summary>
    Private mintPlanCodeID As Integer
    Private mintMode As PopulateMode = PopulateMode.Populate

    Public Property PlanCodeID() As Integer
        Get
            Return mintPlanCodeID
        End Get
        Set(ByVal Value As Integer)
            mintPlanCodeID = Value
        End Set
    End Property

    ''' <summary>
    ''' The setter rewrites the caption from scratch before adding the suffix, so setting Mode again
    ''' does not stack text. UnAssign hides the default and override code controls because that path
    ''' reads none of them.
    ''' </summary>
    Public Property Mode() As PopulateMode
        Get
            Return mintMode
        End Get
        Set(ByVal Value As PopulateMode)
            mintMode = Value
            Select Case mintMode
                Case PopulateMode.Populate
                    GroupBox1.Text = "Populate"
                    chkDefault.Visible = True
                    Label2.Visible = True
                    Label3.Visible = True
                    Label4.Visible = True
                    Label24.Visible = True
                    cboCPWD.Visible = True
                    cboCPWE.Visible = True
                    cboGTWD.Visible = True
                    cboGTWE.Visible = True
                Case PopulateMode.UnAssign
                    GroupBox1.Text = "UnAssign"
                    chkDefault.Visible = False
                    Label2.Visible = False
                    Label3.Visible = False
                    Label4.Visible = False
                    Label24.Visible = False
                    cboCPWD.Visible = False
                    cboCPWE.Visible = False
                    cboGTWD.Visible = False
                    cboGTWE.Visible = False
            End Select
            Me.GroupBox1.Text += " InnLink Plan Codes / RoomTypes"
        End Set
    End Property

    Private Sub frm_ILSetPCPop_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The blank entry with ID 0 gives room type ID 0 an empty name in the grid's data map.
        marrRoomType = Utility.BuildComboArray("RoomTypeConfig", "RoomType", "RoomTypeID", "", "", "", "", True)
        marrRoomType.Insert(0, New BelroVan.Business.ComboArray("", 0))

        marrPlanCode = Utility.BuildComboArray("IL_PlanCode", "PlanCode", "IL_PlanCodeID", "", "", "", "PlanCode", True)
        cboPlanCode.DataSource = marrPlanCode
        cboPlanCode.DisplayMember = "Description"
        cboPlanCode.ValueMember = "ID"
        cboPlanCode.SelectedValue = mintPlanCodeID

        ' If building either list fails, the error is swallowed and both guarantee combos stay
        ' unbound, but the form still loads.
        Try       'Added Guarantee Types
            marrGTWD = Utility.BuildComboArray("IL_ConfirmationCode", "ConfCode", "IL_ConfirmationCodeID", "", "", "", "ConfCode", True)
            ' The blank entry uses ID -1 so that "nothing chosen" fails ValidGrid's
            ' greater-than-zero check when the defaults are off.
            marrGTWD.Insert(0, New BelroVan.Business.ComboArray("", -1))
            marrGTWE = Utility.BuildComboArray("IL_ConfirmationCode", "ConfCode", "IL_ConfirmationCodeID", "", "", "", "ConfCode", True)
            marrGTWE.Insert(0, New BelroVan.Business.ComboArray("", -1))

            cboGTWD.DataSource = marrGTWD
            cboGTWD.DisplayMember = "Description"
            cboGTWD.ValueMember = "ID"
            cboGTWE.DataSource = marrGTWE
            cboGTWE.DisplayMember = "Description"
            cboGTWE.ValueMember = "ID"
        Catch
        End Try

        Try     'Added Cancellation Policy List
            marrCPWD = Utility.BuildComboArray("IL_CXLCode", "CodeDesc", "IL_CXLCodeID", "", "", "", "ListOrderID", True)
            marrCPWD.Insert(0, New BelroVan.Business.ComboArray("", -1))
            marrCPWE = Utility.BuildComboArray("IL_CXLCode", "CodeDesc", "IL_CXLCodeID", "", "", "", "ListOrderID", True)
            marrCPWE.Insert(0, New BelroVan.Business.ComboArray("", -1))
            cboCPWD.DataSource = marrCPWD
            cboCPWD.DisplayMember = "Description"
            cboCPWD.ValueMember = "ID"
            cboCPWE.DataSource = marrCPWE
            cboCPWE.DisplayMember = "Description"
            cboCPWE.ValueMember = "ID"
        Catch
        End Try

        ' Starts on the season defaults; the override combos are enabled only when this is
        ' cleared.
        chkDefault.Checked = True
        SetupGrid()
    End Sub

    Private Sub pbOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.Click
        Dim intRowID, intRtn As Integer, strMsg As String
        Dim dtmFrom, dtmTo As Date
        Dim dr As DataRow, dt As DataTable
        Dim strSOAP As String, strPlanCode As String
        Dim objPlanCode As Object
        Dim dtParentPlanCode As DataTable

        ' ValidGrid returns an empty string when every check passes, so any text means stop and
        ' show it.
        strMsg = ValidGrid()
        If strMsg <> "" Then
            MsgBox(strMsg)
            Exit Sub
        End If

        dtmFrom = Utility.AccountingTimeStamp.Date
        ' The range is inclusive and spans MaxGDSDays days: with MaxGDSDays 30 and day D as the
        ' accounting date, it runs from D to D + 29.
        dtmTo = dtmFrom.AddDays(InnLink.MaxGDSDays - 1)

        dt = InnLink.GetILSeasonView(0)
        If Not dt Is Nothing AndAlso dt.Rows.Count > 0 Then
            'Get the VM DiscountCode associated with this Travel Click/GDS RatePlan
            objPlanCode = InnLink.GetDiscountCodeIDByPlanCodeID(cboPlanCode.SelectedValue)
            ' Without a discount code greater than zero the form shows an error and stays open.
            If objPlanCode > 0 Then

                strPlanCode = InnLink.GetPlanCodeByPlanCodeID(cboPlanCode.SelectedValue)
                ' The plan code row supplies the UpdateCRSStatus and UpdateCRSRates flags read
                ' below. If it comes back empty, no grid row is processed, but the dialog still
                ' closes with OK.
                dtParentPlanCode = InnLink.GetPlanCodes("Where IL_PlanCodeID = " & CInt(cboPlanCode.SelectedValue))

                If Not dtParentPlanCode Is Nothing AndAlso dtParentPlanCode.Rows.Count > 0 Then
                    ' Row 0 is the header row, so data rows start at 1.
                    For intRowID = 1 To grdILRT.Rows.Count - 1
                        ' Column 2 holds the VM room type ID; it is the room type passed to each
                        ' update and written into the upload messages.
                        intRtn = grdILRT.GetData(intRowID, 2)
                        If CBool(grdILRT.GetData(intRowID, 1)) Then
                            Select Case Me.Mode
                                Case PopulateMode.Populate                              'link room types by plan code
                                    For Each dr In dt.Rows
                                        Try
                                            ' Seasons whose IL_SeasonID is zero or less are
                                            ' skipped.
                                            If CInt(dr("IL_SeasonID")) > 0 Then
                                                ' If evaluates only the branch chkDefault points to,
                                                ' so the season code columns are read only when the
                                                ' defaults are used; a failure there is reported by
                                                ' the Catch below, which moves to the next season.
                                                InnLink.PCPopulateUpdate(cboPlanCode.SelectedValue, objPlanCode, dr("IL_SeasonID"), dr("VMSeasonID"), intRtn, grdILRT.GetData(intRowID, 6),
                                                                        If(chkDefault.Checked, CInt(dr("WD_ConfirmCodeID")), CInt(cboGTWD.SelectedValue)), If(chkDefault.Checked, CInt(dr("WE_ConfirmCodeID")), CInt(cboGTWE.SelectedValue)),
                                                                                            If(chkDefault.Checked, CInt(dr("WD_CXLCodeID")), CInt(cboCPWD.SelectedValue)), If(chkDefault.Checked, CInt(dr("WE_CXLCodeID")), CInt(cboCPWE.SelectedValue)),
                                                          IIf(grdILRT.GetDataDisplay(intRowID, 7) <> "", CDec(grdILRT.GetData(intRowID, 7)), 0),
                                        IIf(grdILRT.GetDataDisplay(intRowID, 8) <> "", CInt(grdILRT.GetData(intRowID, 8)), 0),
                                        IIf(grdILRT.GetDataDisplay(intRowID, 9) <> "", CDec(grdILRT.GetData(intRowID, 9)), 0), False)
                                            End If
                                        Catch exdata As Exception
                                            ' A failing season is reported, and the loop goes on
                                            ' with the next season; the uploads below still run.
                                            MsgBox("Update Error:" & vbNewLine & exdata.Message)
                                        End Try
                                    Next

                                    ' These uploads run once per checked row, after all of its
                                    ' seasons are updated.
                                    If Globals.LicenseKey.CRInnLink Then
                                        If Not IsDBNull(dtParentPlanCode.Rows(0)("UpdateCRSStatus")) AndAlso dtParentPlanCode.Rows(0)("UpdateCRSStatus") Then
                                            ' Fields are joined by "~" as
                                            ' from~to~roomtype~plancode~. Escaping the slash keeps
                                            ' it literal whatever the culture's date separator is.
                                            ' The rate matrix request leaves the plan code field
                                            ' empty, for example from~to~12~~ for room type 12.
                                            strSOAP = Format(dtmFrom.Date, "MM\/dd\/yy") & "~"
                                            strSOAP = strSOAP & Format(dtmTo.Date, "MM\/dd\/yy") & "~"
                                            strSOAP = strSOAP & CStr(intRtn) & "~" & "~"
                                            Globals.DeviceServer.sbSendIL(enFNCodesToIL.UploadRateMatrix, strSOAP)                                              'Send RM Request

                                            strSOAP = Format(dtmFrom.Date, "MM\/dd\/yy") & "~"
                                            strSOAP = strSOAP & Format(dtmTo.Date, "MM\/dd\/yy") & "~"
                                            strSOAP = strSOAP & CStr(intRtn) & "~" & strPlanCode & "~"
                                            Globals.DeviceServer.sbSendIL(enFNCodesToIL.UploadAvailability, strSOAP)                                                'Send AV Request
                                        End If

                                        ' Both flags are checked for DBNull first, and AndAlso
                                        ' stops before a null is treated as a Boolean. The rates
                                        ' request adds a fifth field of "0" after the plan code.
                                        If Not IsDBNull(dtParentPlanCode.Rows(0)("UpdateCRSRates")) AndAlso dtParentPlanCode.Rows(0)("UpdateCRSRates") Then
                                            strSOAP = Format(dtmFrom.Date, "MM\/dd\/yy") & "~"
                                            strSOAP = strSOAP & Format(dtmTo.Date, "MM\/dd\/yy") & "~"
                                            strSOAP = strSOAP & CStr(intRtn) & "~" & strPlanCode & "~"
                                            strSOAP = strSOAP & "0" & "~"
                                            Globals.DeviceServer.sbSendIL(enFNCodesToIL.UploadRates, strSOAP)                                                     'Send RT Request
                                        End If
                                    End If

                                Case PopulateMode.UnAssign
                                    ' Unassigning uses column 0, the hidden IL room type ID, not
                                    ' the VM room type in column 2.
                                    InnLink.RemoveILRoomTypeDependencies(grdILRT.GetData(intRowID, 0), cboPlanCode.SelectedValue)

                            End Select

                        Else

                            'We havent checked the rate - see if it exists in the database and delete if so
                            For Each dr In dt.Rows
                                ' In Populate mode an unchecked row still reaches
                                ' PCPopulateUpdate, but with True as its last argument. In
                                ' UnAssign mode unchecked rows are left alone.
                                Try
                                    Select Case Me.Mode
                                        Case PopulateMode.Populate
                                            If CInt(dr("IL_SeasonID")) > 0 Then
                                                InnLink.PCPopulateUpdate(cboPlanCode.SelectedValue, objPlanCode, dr("IL_SeasonID"), dr("VMSeasonID"), intRtn, grdILRT.GetData(intRowID, 6),
                                                If(chkDefault.Checked, CInt(dr("WD_ConfirmCodeID")), CInt(cboGTWD.SelectedValue)), If(chkDefault.Checked, CInt(dr("WE_ConfirmCodeID")), CInt(cboGTWE.SelectedValue)),
                                                If(chkDefault.Checked, CInt(dr("WD_CXLCodeID")), CInt(cboCPWD.SelectedValue)), If(chkDefault.Checked, CInt(dr("WE_CXLCodeID")), CInt(cboCPWE.SelectedValue)),
                                                IIf(grdILRT.GetDataDisplay(intRowID, 7) <> "", CDec(grdILRT.GetData(intRowID, 7)), 0),
                                                IIf(grdILRT.GetDataDisplay(intRowID, 8) <> "", CInt(grdILRT.GetData(intRowID, 8)), 0),
                                                IIf(grdILRT.GetDataDisplay(intRowID, 9) <> "", CDec(grdILRT.GetData(intRowID, 9)), 0), True)
                                            End If
                                        Case PopulateMode.UnAssign
                                    End Select

                                Catch exdata As Exception
                                    MsgBox("Update Error:" & vbNewLine & exdata.Message)
                                End Try
                            Next
                        End If
                    Next

                    ' Sent once after all rows, with "0" in the room type field, so it covers the
                    ' plan code as a whole.
                    If Me.Mode = PopulateMode.Populate AndAlso Globals.LicenseKey.CRInnLink Then
                        strSOAP = Format(dtmFrom.Date, "MM\/dd\/yy") & "~"                                                       'Send RP Request
                        strSOAP = strSOAP & Format(dtmTo.Date, "MM\/dd\/yy") & "~"
                        strSOAP = strSOAP & "0" & "~" & strPlanCode & "~"
                        Globals.DeviceServer.sbSendIL(enFNCodesToIL.UploadRatePlan, strSOAP)
                    End If
                End If

            Else
                MsgBox("Error: Valid Travel Click Plancode to VM DiscountCode lookup not found")
                Exit Sub
            End If
        Else
            MsgBox("Error: Active Seasons not found!")
            Exit Sub
        End If

        ' Reached once validation passes and the season and discount code lookups succeed.
        DialogResult = System.Windows.Forms.DialogResult.OK
        Close()
    End Sub

    ''' <summary>
    ''' Gathers every problem, one per line, rather than stopping at the first, and returns an empty
    ''' string when all checks pass.
    ''' </summary>
    Private Function ValidGrid() As String
        Dim i As Integer, sMsg As String = ""

        If chkDefault.Checked = False Then
            ' The override codes are checked only when the defaults are off. A blank pick carries
            ' ID -1 and so fails here.
            If cboGTWD.SelectedValue <= 0 OrElse cboGTWE.SelectedValue <= 0 OrElse cboCPWD.SelectedValue <= 0 OrElse cboCPWE.SelectedValue <= 0 Then
                sMsg = sMsg & "All Default Guarantee Types and Cancel Codes not selected" & vbCrLf
            End If
        End If

        For i = 1 To grdILRT.Rows.Count - 1
            If CBool(grdILRT.GetData(i, 1)) Then
                ' OrElse stops at the first failure, so CInt never sees a blank or non-numeric
                ' allocation. With # ROOMS 10, an allocation of 0 or 11 fails and 1 through 10
                ' passes.
                If grdILRT.GetDataDisplay(i, 6) = "" OrElse Not IsNumeric(grdILRT.GetData(i, 6)) OrElse
                                    CInt(grdILRT.GetData(i, 6)) <= 0 OrElse CInt(grdILRT.GetData(i, 6)) > CInt(grdILRT.GetData(i, 5)) Then
                    sMsg = sMsg & "RoomType: " & grdILRT.GetDataDisplay(i, 2) & " - Invalid Allocation Quantity specified" & vbCrLf
                End If

                ' AndAlso binds tighter than OrElse, so each of the three columns forms its own
                ' "not blank and negative" test. A blank value passes here and is sent as 0 on OK.
                If Not grdILRT.GetDataDisplay(i, 7) = "" AndAlso _
                    CDec(grdILRT.GetDataDisplay(i, 7)) < 0 OrElse (grdILRT.GetDataDisplay(i, 8) <> "" AndAlso grdILRT.GetDataDisplay(i, 8) < 0) OrElse (grdILRT.GetDataDisplay(i, 9) <> "" AndAlso grdILRT.GetDataDisplay(i, 9) < 0) Then
                    sMsg = sMsg & "RoomType: " & grdILRT.GetDataDisplay(i, 2) & " - Invalid Rate information" & vbCrLf
                End If
            End If
        Next i

        Return (sMsg)
    End Function

    ''' <summary>
    ''' Closes without calling any InnLink update.
    ''' </summary>
    Private Sub pbCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

    Private Sub pbOK_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseLeave
        ' Hover effect: MouseEnter shows the _B image from frmSAM_pic and MouseLeave restores the
        ' _G one.
        pbOK.Image = frmSAM_pic.pbOK_G.Image
    End Sub

    Private Sub pbOK_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseEnter
        pbOK.Image = frmSAM_pic.pbOK_B.Image
    End Sub

    Private Sub pbCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave
        pbCancel.Image = frmSAM_pic.pbCancel_G.Image

    End Sub

    Private Sub pbCancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter
        pbCancel.Image = frmSAM_pic.pbCancel_B.Image
    End Sub

    ''' <summary>
    ''' Rebuilds the grid from scratch from the server table for mintPlanCodeID. It runs on load and
    ''' after each plan code change.
    ''' </summary>
    Private Sub SetupGrid()
        Dim dic As New System.Collections.Specialized.ListDictionary

        grdILRT.Clear()
        grdILRT.Rows.Count = 1
        m_dtRT = InnLink.PCPopulateSelectGrid(mintPlanCodeID)
        m_dv = New DataView(m_dtRT)

        ' Column 0 is the hidden IL room type ID, 1 is the APPLY flag, 2 through 9 are the headed
        ' columns, and 10 is the read-only assigned flag.
        grdILRT.Cols.Count = 11
        'set grid properties
        grdILRT.Rows.Count = m_dtRT.Rows.Count + 1

        'Grid Format
        grdILRT.Cols(0).AllowEditing = False
        grdILRT.Cols(0).Visible = False
        grdILRT.Cols(1).AllowEditing = True
        grdILRT.Cols(1).Visible = True

        grdILRT.Cols(2).AllowEditing = False
        grdILRT.Cols(3).AllowEditing = False
        grdILRT.Cols(4).AllowEditing = False
        grdILRT.Cols(5).AllowEditing = False
        grdILRT.Cols(1).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdILRT.Cols(2).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdILRT.Cols(3).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdILRT.Cols(4).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdILRT.Cols(1).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
        grdILRT.Cols(2).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdILRT.Cols(3).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdILRT.Cols(4).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
        grdILRT.Cols(1).Width = 50
        grdILRT.Cols(2).Width = 65
        grdILRT.Cols(3).Width = 75
        grdILRT.Cols(4).Width = 85
        grdILRT.Cols(5).Width = 70
        grdILRT.Cols(6).Width = 80
        grdILRT.Cols(7).Width = 80
        grdILRT.Cols(8).Width = 100
        grdILRT.Cols(9).Width = 100

        grdILRT.Item(0, 1) = "APPLY"
        grdILRT.Item(0, 2) = "VM RT"
        grdILRT.Item(0, 3) = "IL RT"
        grdILRT.Item(0, 4) = "AMENITY"
        grdILRT.Item(0, 5) = "# ROOMS"
        grdILRT.Item(0, 6) = "# ALLOC"
        grdILRT.Item(0, 7) = "RATE"
        grdILRT.Item(0, 8) = "# OF GUESTS"
        grdILRT.Item(0, 9) = "ADDL GUESTS"

        ' The rate and guest columns appear only in Populate mode. The mode is read here at load
        ' time, so Mode must be set before the form is shown.
        grdILRT.Cols(7).Visible = (Me.Mode = PopulateMode.Populate)
        grdILRT.Cols(8).Visible = (Me.Mode = PopulateMode.Populate)
        grdILRT.Cols(9).Visible = (Me.Mode = PopulateMode.Populate)

        grdILRT.Cols(10).AllowEditing = False
        grdILRT.Cols(10).Width = 50
        grdILRT.Item(0, 10) = "ASGND"

        Call PaintGrid(grdILRT, 0, 1, 0, grdILRT.Cols.Count - 1, -1, -1, -1, -1)
        grdILRT.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.SingleColumn
        grdILRT.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.Auto

        ' display the columns we want
        Dim r As Integer = 0
        ' Column types make the grid hold typed values: Boolean columns 1 and 10 hold flags, and
        ' the numeric columns hold numbers that pbOK_Click converts.
        grdILRT.Cols(0).DataType = GetType(Integer)
        grdILRT.Cols(1).DataType = GetType(Boolean)
        grdILRT.Cols(2).DataType = GetType(Integer)
        grdILRT.Cols(3).DataType = GetType(String)
        grdILRT.Cols(4).DataType = GetType(String)
        grdILRT.Cols(5).DataType = GetType(Integer)
        grdILRT.Cols(6).DataType = GetType(Integer)
        grdILRT.Cols(7).DataType = GetType(Decimal)
        grdILRT.Cols(8).DataType = GetType(Integer)
        grdILRT.Cols(9).DataType = GetType(Decimal)
        grdILRT.Cols(10).DataType = GetType(Boolean)

        ' Table row r goes to grid row r + 1 because row 0 is the header.
        While r < m_dtRT.Rows.Count
            grdILRT.Rows.Add()
            grdILRT.Item(r + 1, 0) = CInt(m_dtRT.Rows(r)("IL_RoomTypeID"))
            grdILRT.Item(r + 1, 1) = CBool(m_dtRT.Rows(r)("Selected"))
            grdILRT.Item(r + 1, 2) = CInt(m_dtRT.Rows(r)("VM_RoomTypeID"))
            grdILRT.Item(r + 1, 3) = CStr(m_dtRT.Rows(r)("IL_RoomType"))
            grdILRT.Item(r + 1, 4) = CStr(m_dtRT.Rows(r)("RoomQualifier"))
            grdILRT.Item(r + 1, 5) = CStr(m_dtRT.Rows(r)("NumRooms"))
            ' Allocation starts equal to the room count, which passes ValidGrid's upper bound
            ' until the user edits it.
            grdILRT.Item(r + 1, 6) = CStr(m_dtRT.Rows(r)("NumRooms"))
            grdILRT.Item(r + 1, 10) = CBool(m_dtRT.Rows(r)("Assigned"))
            r += 1
        End While
        ' Rows.Add appends rows past the ones already sized above, so this reset leaves exactly
        ' one header row plus one row per table row.
        grdILRT.Rows.Count = r + 1

        'sets the data mapping property for the column
        For Each oCb As BelroVan.Business.ComboArray In Me.marrRoomType
            ' ListDictionary.Add throws on a duplicate key, so this map needs room type IDs that
            ' are unique and different from the blank entry's 0.
            dic.Add(oCb.ID, Trim(oCb.Description))
        Next
        grdILRT.Cols(2).DataMap = dic

        grdILRT.Cols(2).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdILRT.Cols(3).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
    End Sub

    ''' <summary>
    ''' The overrides are editable only when the defaults are off, which is also the only case where
    ''' ValidGrid checks them and pbOK_Click reads them.
    ''' </summary>
    Private Sub chkDefault_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDefault.CheckedChanged
        If chkDefault.Checked Then
            cboCPWD.Enabled = False
            cboCPWE.Enabled = False
            cboGTWD.Enabled = False
            cboGTWE.Enabled = False
        Else
            cboCPWD.Enabled = True
            cboCPWE.Enabled = True
            cboGTWD.Enabled = True
            cboGTWE.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Works as a toggle: if every row is already checked, all are cleared; otherwise all are
    ''' checked. With 3 rows and 2 checked, the first loop finds an unchecked row, and all 3 end up
    ''' checked.
    ''' </summary>
    Private Sub btnSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectAll.Click
        Dim cRow As Integer, blnSelAll As Boolean = True

        For cRow = 1 To grdILRT.Rows.Count - 1
            If Not CBool(grdILRT.GetData(cRow, 1)) Then
                blnSelAll = False
                Exit For
            End If
        Next

        For cRow = 1 To grdILRT.Rows.Count - 1
            ' Only cells that differ from the target value are written.
            If CBool(grdILRT.GetData(cRow, 1)) <> Not blnSelAll Then
                grdILRT.SetData(cRow, 1, Not blnSelAll)
            End If
        Next
    End Sub

    ''' <summary>
    ''' SelectionChangeCommitted fires only for a pick by the user, not when Load sets
    ''' SelectedValue, so Load's own SetupGrid call is not repeated.
    ''' </summary>
    Private Sub cboPlanCode_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPlanCode.SelectionChangeCommitted
        chkDefault.Checked = True

        ' Clears the overrides back to the blank entry, so a later switch away from the defaults
        ' must choose them again.
        cboCPWD.SelectedValue = -1
        cboCPWE.SelectedValue = -1
        cboGTWD.SelectedValue = -1
        cboGTWE.SelectedValue = -1

        ' Stored before SetupGrid, which queries the grid by mintPlanCodeID.
        mintPlanCodeID = cboPlanCode.SelectedValue
        SetupGrid()
    End Sub
End Class
