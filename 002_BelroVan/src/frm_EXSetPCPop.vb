' Shows a dialog that applies one Expedia plan code to a set of room types, either populating
' season data for them or unassigning them, depending on Mode. Load fills the plan code, guarantee
' and cancel combos, then SetupGrid loads one grid row per room type for the current plan code;
' picking another plan code resets the overrides and reloads the grid. OK runs ValidGrid, then
' checks every grid row against every season returned by Expedia.GetEXSeasonView, calling Expedia
' business methods and, when licensed, sending CRS messages through Globals.DeviceServer. Mode and
' PlanCodeID must be set before the form loads, because Load and SetupGrid read them.
Option Compare Text
Imports C1.Win.C1FlexGrid
Imports BelroVan.Business
Public Class frm_EXSetPCPop
    Inherits System.Windows.Forms.Form

#Region " Properties "
    ''' <summary>
    ''' Chooses what OK does: Populate writes season data for each row and shows the override combos
    ''' and rate columns, while UnAssign removes room type dependencies and hides them.
    ''' </summary>
    Public Enum PopulateMode
        Populate
        UnAssign
    End Enum

    ''' <summary>
    ''' Plan code preselected in cboPlanCode at load and passed to PCPopulateSelectGrid;
    ''' cboPlanCode_SelectionChangeCommitted overwrites it with the user's choice.
    ''' </summary>
    Private mintPlanCodeID As Integer
    Public Property PlanCodeID() As Integer
        Get
            Return mintPlanCodeID
        End Get
        Set(ByVal Value As Integer)
            mintPlanCodeID = Value
        End Set
    End Property

    Private mintMode As PopulateMode = PopulateMode.Populate
    ''' <summary>
    ''' The setter also reconfigures the controls, so the caller sets it after the controls exist.
    ''' For example, UnAssign gives the caption "UnAssign Expedia Plan Codes / RoomTypes" and hides
    ''' the four override combos and their labels. Rate column visibility is decided separately in
    ''' SetupGrid from this value.
    ''' </summary>
    Public Property Mode() As PopulateMode
        Get
            Return mintMode
        End Get
        Set(ByVal Value As PopulateMode)
            mintMode = Value
            Select Case mintMode
                Case PopulateMode.Populate
                    Me.GroupBox1.Text = "Populate"
                    Me.chkDefault.Visible = True
                    Me.Label2.Visible = True
                    Me.Label3.Visible = True
                    Me.Label4.Visible = True
                    Me.Label24.Visible = True
                    Me.cboCPWD.Visible = True
                    Me.cboCPWE.Visible = True
                    Me.cboGTWD.Visible = True
                    Me.cboGTWE.Visible = True
                Case PopulateMode.UnAssign
                    Me.GroupBox1.Text = "UnAssign"
                    Me.chkDefault.Visible = False
                    Me.Label2.Visible = False
                    Me.Label3.Visible = False
                    Me.Label4.Visible = False
                    Me.Label24.Visible = False
                    Me.cboCPWD.Visible = False
                    Me.cboCPWE.Visible = False
                    Me.cboGTWD.Visible = False
                    Me.cboGTWE.Visible = False
            End Select
            ' Appended after the Select so both captions share the same suffix.
            Me.GroupBox1.Text += " Expedia Plan Codes / RoomTypes"
        End Set
    End Property
#End Region

#Region " Declarations "
    ''' <summary>
    ''' Rows from PCPopulateSelectGrid for the current plan code; SetupGrid refills it on every
    ''' call.
    ''' </summary>
    Private m_dtRT As DataTable
    Private m_dv As DataView
    ''' <summary>
    ''' Room type ID/name pairs used to build the VM RT column's display map.
    ''' </summary>
    Private marrRoomType As ArrayList
    Private marrPlanCode As ArrayList
    ''' <summary>
    ''' Each combo gets its own list instead of sharing one, because two ComboBoxes bound to the
    ''' same list share one binding position and would change selection together.
    ''' </summary>
    Private marrGTWD As ArrayList
    Private marrGTWE As ArrayList
    Private marrCPWD As ArrayList
    Private marrCPWE As ArrayList
#End Region

#Region " Form Methods "
    Private Sub frm_EXSetPCPop_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The blank entry with ID 0 lets a zero room type ID show as an empty cell in the VM RT
        ' column.
        Me.marrRoomType = Utility.BuildComboArray("RoomTypeConfig", "RoomType", "RoomTypeID", "", "", "", "", True)
        Me.marrRoomType.Insert(0, New ComboArray("", 0))
        Me.marrPlanCode = Utility.BuildComboArray("EX_PlanCode", "PlanCode", "EX_PlanCodeID", "", "", "", "PlanCode", True)

        Me.cboPlanCode.DataSource = Me.marrPlanCode
        Me.cboPlanCode.DisplayMember = "Description"
        Me.cboPlanCode.ValueMember = "ID"
        ' Preselects the plan code that the caller passed in through PlanCodeID.
        Me.cboPlanCode.SelectedValue = Me.mintPlanCodeID

        ' Each lookup group has its own Try, so a failure loading confirmation codes still lets
        ' the cancel codes load; the failed combos stay unbound.
        Try
            Me.marrGTWD = Business.Utility.BuildComboArray("EX_ConfirmationCode", "ConfCode", "EX_ConfirmationCodeID", "", "", "", "ConfCode", True)
            ' The blank entry with ID -1 means nothing is chosen; ValidGrid rejects any value of 0
            ' or less when defaults are off.
            Me.marrGTWD.Insert(0, New ComboArray("", -1))
            Me.marrGTWE = Business.Utility.BuildComboArray("EX_ConfirmationCode", "ConfCode", "EX_ConfirmationCodeID", "", "", "", "ConfCode", True)
            Me.marrGTWE.Insert(0, New ComboArray("", -1))
            Me.cboGTWD.DataSource = Me.marrGTWD
            Me.cboGTWD.DisplayMember = "Description"
            Me.cboGTWD.ValueMember = "ID"
            Me.cboGTWE.DataSource = Me.marrGTWE
            Me.cboGTWE.DisplayMember = "Description"
            Me.cboGTWE.ValueMember = "ID"
        Catch ex As Exception
            MsgBox("Error loading Confirmation Codes:" & vbCrLf & ex.Message)
        End Try
        Try
            Me.marrCPWD = Business.Utility.BuildComboArray("EX_CXLCode", "CodeDesc", "EX_CXLCodeID", "", "", "", "ListOrderID", True)
            Me.marrCPWD.Insert(0, New ComboArray("", -1))
            Me.marrCPWE = Business.Utility.BuildComboArray("EX_CXLCode", "CodeDesc", "EX_CXLCodeID", "", "", "", "ListOrderID", True)
            Me.marrCPWE.Insert(0, New ComboArray("", -1))
            Me.cboCPWD.DataSource = Me.marrCPWD
            Me.cboCPWD.DisplayMember = "Description"
            Me.cboCPWD.ValueMember = "ID"
            Me.cboCPWE.DataSource = Me.marrCPWE
            Me.cboCPWE.DisplayMember = "Description"
            Me.cboCPWE.ValueMember = "ID"
        Catch ex As Exception
            MsgBox("Error loading Cancel Codes:" & vbCrLf & ex.Message)
        End Try
        ' Checking the box, if it changes the value, disables the four override combos through
        ' chkDefault_CheckedChanged, so each season's own codes are used by default.
        Me.chkDefault.Checked = True

        ' Runs last because it reads Mode and mintPlanCodeID to build the grid.
        SetupGrid()
    End Sub

    Private Sub pbOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.Click
        Dim intRow As Integer
        Dim intPlanCodeID As Object
        Dim dt As DataTable
        Dim dtPlanCode As DataTable
        Dim drow As DataRow
        Dim strResult, strData, strPlanCode As String
        Dim dteBegin As Date
        Dim dteEnd As Date
        Dim LRmID As Integer = 0

        ' Any validation message stops here, before anything is written, and leaves the dialog
        ' open.
        strResult = ValidGrid()
        If strResult <> "" Then
            MsgBox(strResult)
            Exit Sub
        End If
        ' The window covers MaxGDSDays days including the first; with MaxGDSDays = 365, dteEnd is
        ' dteBegin plus 364 days.
        dteBegin = Utility.AccountingTimeStamp.Date
        dteEnd = dteBegin.AddDays(Expedia.MaxGDSDays - 1)

        'then, foreach EXSeason
        dt = Expedia.GetEXSeasonView(0)
        ' Seasons drive the inner loops; with none, nothing is written and only an error box is
        ' shown.
        If Not dt Is Nothing AndAlso dt.Rows.Count > 0 Then
            'get DiscountCode.DiscountCodeID from plancodeid...
            intPlanCodeID = Expedia.GetDiscountCodeIDByPlanCodeID(Me.cboPlanCode.SelectedValue)
            ' intPlanCodeID holds the discount code ID mapped from the plan code, not the plan
            ' code ID; late binding compares the returned object with 0.
            If intPlanCodeID > 0 Then
                strPlanCode = Expedia.GetPlancodebyPlancodeId(Me.cboPlanCode.SelectedValue)
                ' Only the first row's UpdateCRSStatus and UpdateCRSRates flags are read; a DBNull
                ' flag counts as off.
                dtPlanCode = Expedia.GetPlanCodes("Where EX_PlanCodeID = " & CInt(Me.cboPlanCode.SelectedValue))
                If Not dtPlanCode Is Nothing AndAlso dtPlanCode.Rows.Count > 0 Then
                    ' Row 0 is the header, so data rows run from 1 to Count-1. LRmID comes from
                    ' column 2, the VM room type ID, and is used both in the update and in the CRS
                    ' messages.
                    For intRow = 1 To Me.grdEXRT.Rows.Count - 1
                        LRmID = CInt(Me.grdEXRT.GetData(intRow, 2))
                        ' The APPLY checkbox in column 1 picks the branch: checked rows are
                        ' written with False as the last argument, and unchecked rows take the
                        ' Else branch.
                        If Me.grdEXRT.GetData(intRow, 1) Then
                            Select Case Mode
                                Case PopulateMode.Populate
                                    'do populate
                                    For Each drow In dt.Rows
                                        Try
                                            ' One call per season. With defaults on, guarantee and
                                            ' cancel codes come from the season row; otherwise the
                                            ' four override combos are used. Blank RATE, # OF
                                            ' GUESTS and ADDL GUESTS cells are sent as 0. The Try
                                            ' is per season, so one failing season does not stop
                                            ' the rest.
                                            Expedia.PCPopulateUpdate(Me.cboPlanCode.SelectedValue, intPlanCodeID, drow("EX_SeasonID"), drow("VMSeasonID"), LRmID, Me.grdEXRT.GetData(intRow, 6), If(Me.chkDefault.Checked, CInt(drow("WD_ConfirmCodeID")), CInt(Me.cboGTWD.SelectedValue)), If(Me.chkDefault.Checked, CInt(drow("WE_ConfirmCodeID")), CInt(Me.cboGTWE.SelectedValue)), If(Me.chkDefault.Checked, CInt(drow("WD_CXLCodeID")), CInt(Me.cboCPWD.SelectedValue)), If(Me.chkDefault.Checked, CInt(drow("WE_CXLCodeID")), CInt(Me.cboCPWE.SelectedValue)), IIf(Me.grdEXRT.GetDataDisplay(intRow, 7) <> "", CDec(Me.grdEXRT.GetData(intRow, 7)), 0), IIf(Me.grdEXRT.GetDataDisplay(intRow, 8) <> "", CInt(Me.grdEXRT.GetData(intRow, 8)), 0), IIf(Me.grdEXRT.GetDataDisplay(intRow, 9) <> "", CDec(Me.grdEXRT.GetData(intRow, 9)), 0), False)
                                        Catch ex As Exception
                                            MsgBox("Update Error:" & ControlChars.CrLf & ex.Message)
                                        End Try
                                    Next
                                    ' CRS messages go out once per applied row, after all its
                                    ' seasons, and only when the license allows it and the plan
                                    ' code's flags are set.
                                    If Globals.LicenseKey.CRExpedia Then
                                        If Not IsDBNull(dtPlanCode.Rows(0).Item("UpdateCRSStatus")) AndAlso CBool(dtPlanCode.Rows(0).Item("UpdateCRSStatus")) Then
                                            ' Each message is "~"-separated: begin date, end date,
                                            ' room type ID, code. The escaped "\/" writes a
                                            ' literal slash whatever the culture's date separator
                                            ' is.
                                            strData = Format(dteBegin.Date, "MM\/dd\/yy") & "~"
                                            strData = strData & Format(dteEnd.Date, "MM\/dd\/yy") & "~"
                                            strData = strData & CStr(LRmID) & "~" & _
                                                                "RACK" & "~"
                                            ' The RACK code is closed out first, then the selected
                                            ' plan code is enabled for the same room type and date
                                            ' range.
                                            Globals.DeviceServer.sbSendEX(enFNCodesToEX.EX_CRS_CLOSEOUT, strData)
                                            strData = Format(dteBegin.Date, "MM\/dd\/yy") & "~"
                                            strData = strData & Format(dteEnd.Date, "MM\/dd\/yy") & "~"
                                            strData = strData & CStr(LRmID) & "~" & _
                                                                strPlanCode & "~"
                                            Globals.DeviceServer.sbSendEX(enFNCodesToEX.EX_CRS_ENABLE, strData)
                                        End If
                                        If Not IsDBNull(dtPlanCode.Rows(0).Item("UpdateCRSRates")) AndAlso CBool(dtPlanCode.Rows(0).Item("UpdateCRSRates")) Then
                                            strData = Format(dteBegin.Date, "MM\/dd\/yy") & "~"
                                            strData = strData & Format(dteEnd.Date, "MM\/dd\/yy") & "~"
                                            strData = strData & CStr(LRmID) & "~" & _
                                                                strPlanCode & "~"
                                            ' The rate message carries one extra trailing field,
                                            ' "0~".
                                            strData &= "0~"
                                            Globals.DeviceServer.sbSendEX(enFNCodesToEX.EX_CRS_RATE, strData)
                                        End If
                                    End If
                                Case PopulateMode.UnAssign
                                    ' Unassigning passes column 0, the EX room type ID, rather
                                    ' than LRmID, and has no Try, so an exception here leaves the
                                    ' handler.
                                    Expedia.RemoveEXRoomTypeDependencies(Me.grdEXRT.GetData(intRow, 0), Me.cboPlanCode.SelectedValue)
                            End Select
                        Else
                            ' In Populate mode unchecked rows are still written for every season,
                            ' with True as the last argument; in UnAssign mode they are skipped.
                            For Each drow In dt.Rows
                                Try
                                    Select Case Mode
                                        Case PopulateMode.Populate
                                            Expedia.PCPopulateUpdate(Me.cboPlanCode.SelectedValue, intPlanCodeID, drow("EX_SeasonID"), drow("VMSeasonID"), LRmID, Me.grdEXRT.GetData(intRow, 6), If(Me.chkDefault.Checked, CInt(drow("WD_ConfirmCodeID")), CInt(Me.cboGTWD.SelectedValue)), If(Me.chkDefault.Checked, CInt(drow("WE_ConfirmCodeID")), CInt(Me.cboGTWE.SelectedValue)), If(Me.chkDefault.Checked, CInt(drow("WD_CXLCodeID")), CInt(Me.cboCPWD.SelectedValue)), If(Me.chkDefault.Checked, CInt(drow("WE_CXLCodeID")), CInt(Me.cboCPWE.SelectedValue)), IIf(Me.grdEXRT.GetDataDisplay(intRow, 7) <> "", CDec(Me.grdEXRT.GetData(intRow, 7)), 0), IIf(Me.grdEXRT.GetDataDisplay(intRow, 8) <> "", CInt(Me.grdEXRT.GetData(intRow, 8)), 0), IIf(Me.grdEXRT.GetDataDisplay(intRow, 9) <> "", CDec(Me.grdEXRT.GetData(intRow, 9)), 0), True)
                                        Case PopulateMode.UnAssign
                                    End Select
                                Catch ex As Exception
                                    MsgBox("Update Error:" & ControlChars.CrLf & ex.Message)
                                End Try
                            Next
                        End If
                    Next
                    ' Sent once after all rows, with "0" in the room type field, and only in
                    ' Populate mode.
                    If Mode = PopulateMode.Populate AndAlso Globals.LicenseKey.CRExpedia Then
                        strData = Format(dteBegin.Date, "MM\/dd\/yy") & "~"
                        strData = strData & Format(dteEnd.Date, "MM\/dd\/yy") & "~"
                        strData = strData & "0" & "~" & _
                                            strPlanCode & "~"
                        Globals.DeviceServer.sbSendEX(enFNCodesToEX.EX_CRS_RESET_RATE_CHANGES, strData)
                    End If
                End If
            Else
                MsgBox("Error: Valid Expedia Plancode to VM DiscountCode lookup not found")
            End If
        Else
            MsgBox("Error: Active Seasons not found!")
        End If
        ' Every path past validation closes the dialog with OK, including paths that showed an
        ' error box.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Collects every problem as one CrLf-joined message and returns an empty string when all is
    ''' valid; only rows with APPLY checked have their cells validated.
    ''' </summary>
    Private Function ValidGrid() As String
        Dim strValid, strMessage As String
        Dim intRow As Integer

        strMessage = ""
        If Not Me.chkDefault.Checked Then
            ' When defaults are off, all four override combos must hold a real code; the blank -1
            ' entry or an unbound combo fails the check.
            If Me.cboGTWD.SelectedValue <= 0 OrElse _
            Me.cboGTWE.SelectedValue <= 0 OrElse _
            Me.cboCPWD.SelectedValue <= 0 OrElse _
            Me.cboCPWE.SelectedValue <= 0 Then
                strMessage &= "All Default Guarantee Types and Cancel Codes not selected" & ControlChars.CrLf
            End If
        End If
        For intRow = 1 To Me.grdEXRT.Rows.Count - 1
            If Me.grdEXRT.GetData(intRow, 1) Then
                ' # ALLOC must be numeric and from 1 to # ROOMS; for example, with 10 rooms an
                ' allocation of 12 or 0 is reported, while 10 passes.
                If Me.grdEXRT.GetDataDisplay(intRow, 6) = "" OrElse _
                            Not IsNumeric(Me.grdEXRT.GetData(intRow, 6)) OrElse _
                            CInt(Me.grdEXRT.GetData(intRow, 6)) <= 0 OrElse _
                            CInt(Me.grdEXRT.GetData(intRow, 6)) > CInt(Me.grdEXRT.GetData(intRow, 5)) Then
                    strMessage = strMessage & "RoomType: " & Me.grdEXRT.GetDataDisplay(intRow, 2) & " - Invalid Allocation Quantity specified" & ControlChars.CrLf
                End If

                ' Validate the new Rate column.
                If (Me.grdEXRT.GetDataDisplay(intRow, 7) <> "" AndAlso CDec(Me.grdEXRT.GetDataDisplay(intRow, 7)) < 0) OrElse _
                    (Me.grdEXRT.GetDataDisplay(intRow, 8) <> "" AndAlso CDbl(Me.grdEXRT.GetDataDisplay(intRow, 8)) < 0) OrElse _
                    (Me.grdEXRT.GetDataDisplay(intRow, 9) <> "" AndAlso CDbl(Me.grdEXRT.GetDataDisplay(intRow, 9)) < 0) Then

                    ' Blank rate cells pass validation; pbOK_Click sends them as 0. Only negative
                    ' values are reported.
                    strMessage = strMessage & "RoomType: " & Me.grdEXRT.GetDataDisplay(intRow, 2) & " - Invalid Rate information" & ControlChars.CrLf
                End If
            End If
        Next
        strValid = strMessage
        Return strValid
    End Function

    ''' <summary>
    ''' Closes without writing anything.
    ''' </summary>
    Private Sub pbCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' The hover effect swaps between grey and blue images held on frmSAM_pic.
    ''' </summary>
    Private Sub pbOK_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.MouseLeave
        Me.pbOK.Image = frmSAM_pic.pbOK_G.Image
    End Sub

    Private Sub pbOK_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.MouseEnter
        Me.pbOK.Image = frmSAM_pic.pbOK_B.Image
    End Sub

    Private Sub pbCancel_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave
        Me.pbCancel.Image = frmSAM_pic.pbCancel_G.Image
    End Sub

    Private Sub pbCancel_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter
        Me.pbCancel.Image = frmSAM_pic.pbCancel_B.Image
    End Sub

    ''' <summary>
    ''' Rebuilds the grid from PCPopulateSelectGrid for mintPlanCodeID, with one row per returned
    ''' record plus the header row. User edits are lost each time it runs.
    ''' </summary>
    Private Sub SetupGrid()
        Dim intRow As Integer
        Dim oListDic As New Collections.Specialized.ListDictionary
        Dim marrTemp As ComboArray

        Me.grdEXRT.Clear()
        Me.grdEXRT.Rows.Count = 1

        m_dtRT = Business.Expedia.PCPopulateSelectGrid(Me.mintPlanCodeID)
        m_dv = New DataView(m_dtRT)

        Me.grdEXRT.Cols.Count = 11
        ' Rows.Add appends after these presized rows, so the grid grows past the data. For
        ' example, 3 records give 4 rows here and 7 after the loop, which is why the count is
        ' trimmed back to 4 after the loop.
        Me.grdEXRT.Rows.Count = m_dtRT.Rows.Count + 1
        Me.grdEXRT.Cols(0).AllowEditing = False
        Me.grdEXRT.Cols(0).Visible = False
        Me.grdEXRT.Cols(1).AllowEditing = True
        Me.grdEXRT.Cols(1).Visible = True
        Me.grdEXRT.Cols(2).AllowEditing = False
        Me.grdEXRT.Cols(3).AllowEditing = False
        Me.grdEXRT.Cols(4).AllowEditing = False
        Me.grdEXRT.Cols(5).AllowEditing = False
        Me.grdEXRT.Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
        Me.grdEXRT.Cols(2).TextAlignFixed = TextAlignEnum.CenterCenter
        Me.grdEXRT.Cols(3).TextAlignFixed = TextAlignEnum.CenterCenter
        Me.grdEXRT.Cols(4).TextAlignFixed = TextAlignEnum.CenterCenter
        Me.grdEXRT.Cols(1).TextAlign = TextAlignEnum.LeftCenter
        Me.grdEXRT.Cols(2).TextAlign = TextAlignEnum.CenterCenter
        Me.grdEXRT.Cols(3).TextAlign = TextAlignEnum.CenterCenter
        Me.grdEXRT.Cols(4).TextAlign = TextAlignEnum.LeftCenter
        Me.grdEXRT.Cols(1).Width = 50
        Me.grdEXRT.Cols(2).Width = 65
        Me.grdEXRT.Cols(3).Width = 75
        Me.grdEXRT.Cols(4).Width = 85
        Me.grdEXRT.Cols(5).Width = 70
        Me.grdEXRT.Cols(6).Width = 80
        Me.grdEXRT.Cols(7).Width = 80
        Me.grdEXRT.Cols(8).Width = 100
        Me.grdEXRT.Cols(9).Width = 100

        Me.grdEXRT(0, 1) = "APPLY"
        Me.grdEXRT(0, 2) = "VM RT"
        Me.grdEXRT(0, 3) = "EX RT"
        Me.grdEXRT(0, 4) = "AMENITY"
        Me.grdEXRT(0, 5) = "# ROOMS"
        Me.grdEXRT(0, 6) = "# ALLOC"
        Me.grdEXRT(0, 7) = "RATE"
        Me.grdEXRT(0, 8) = "# OF GUESTS"
        Me.grdEXRT(0, 9) = "ADDL GUESTS"
        ' Rate, guest count and additional guest columns only matter when populating, so they are
        ' hidden in UnAssign mode.
        Me.grdEXRT.Cols(7).Visible = (Mode = PopulateMode.Populate)
        Me.grdEXRT.Cols(8).Visible = (Mode = PopulateMode.Populate)
        Me.grdEXRT.Cols(9).Visible = (Mode = PopulateMode.Populate)

        Me.grdEXRT.Cols(10).AllowEditing = False
        Me.grdEXRT.Cols(10).Width = 50
        Me.grdEXRT(0, 10) = "ASGND"

        PaintGrid(Me.grdEXRT, 0, 1, 0, Me.grdEXRT.Cols.Count - 1, -1, -1, -1, -1)

        Me.grdEXRT.AllowSorting = 1
        Me.grdEXRT.ShowSortPosition = 3

        intRow = 0
        ' Boolean columns 1 and 10 show as checkboxes, and typed columns make the grid convert
        ' edited text, so pbOK_Click can read numbers back.
        Me.grdEXRT.Cols(0).DataType = GetType(Integer)
        Me.grdEXRT.Cols(1).DataType = GetType(Boolean)
        Me.grdEXRT.Cols(2).DataType = GetType(Integer)
        Me.grdEXRT.Cols(3).DataType = GetType(String)
        Me.grdEXRT.Cols(4).DataType = GetType(String)
        Me.grdEXRT.Cols(5).DataType = GetType(Integer)
        Me.grdEXRT.Cols(6).DataType = GetType(Integer)
        Me.grdEXRT.Cols(7).DataType = GetType(Decimal)
        Me.grdEXRT.Cols(8).DataType = GetType(Integer)
        Me.grdEXRT.Cols(9).DataType = GetType(Decimal)
        Me.grdEXRT.Cols(10).DataType = GetType(Boolean)

        While intRow < m_dtRT.Rows.Count
            Me.grdEXRT.Rows.Add()
            ' Column 0 keeps the hidden EX room type ID that UnAssign needs; column 2 keeps the VM
            ' room type ID that the map turns into a name.
            Me.grdEXRT(intRow + 1, 0) = CInt(m_dtRT.Rows(intRow)("EX_RoomTypeID"))
            Me.grdEXRT(intRow + 1, 1) = CBool(m_dtRT.Rows(intRow)("Selected"))
            Me.grdEXRT(intRow + 1, 2) = CInt(m_dtRT.Rows(intRow)("VM_RoomTypeID"))
            Me.grdEXRT(intRow + 1, 3) = CStr(m_dtRT.Rows(intRow)("EX_RoomType"))
            Me.grdEXRT(intRow + 1, 4) = CStr(m_dtRT.Rows(intRow)("RoomQualifier"))
            Me.grdEXRT(intRow + 1, 5) = CStr(m_dtRT.Rows(intRow)("NumRooms"))
            ' # ALLOC starts equal to # ROOMS, the largest value ValidGrid accepts.
            Me.grdEXRT(intRow + 1, 6) = CStr(m_dtRT.Rows(intRow)("NumRooms"))
            Me.grdEXRT(intRow + 1, 10) = CBool(m_dtRT.Rows(intRow)("Assigned"))
            intRow += 1
        End While
        ' Trims the extra rows that Rows.Add created, leaving one header row plus one row per
        ' record.
        Me.grdEXRT.Rows.Count = intRow + 1
        ' The map makes column 2 store the ID but display the trimmed room type name;
        ' ListDictionary.Add throws if marrRoomType holds the same ID twice.
        For Each marrTemp In Me.marrRoomType
            oListDic.Add(marrTemp.ID, Trim(marrTemp.Description))
        Next
        Me.grdEXRT.Cols(2).DataMap = oListDic
        Me.grdEXRT.Cols(2).TextAlign = TextAlignEnum.CenterCenter
        Me.grdEXRT.Cols(3).TextAlign = TextAlignEnum.CenterCenter
    End Sub

    ''' <summary>
    ''' The override combos can only be edited while defaults are off; ValidGrid checks them under
    ''' the same condition.
    ''' </summary>
    Private Sub chkDefault_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDefault.CheckedChanged
        If Me.chkDefault.Checked Then
            Me.cboCPWD.Enabled = False
            Me.cboCPWE.Enabled = False
            Me.cboGTWD.Enabled = False
            Me.cboGTWE.Enabled = False
        Else
            Me.cboCPWD.Enabled = True
            Me.cboCPWE.Enabled = True
            Me.cboGTWD.Enabled = True
            Me.cboGTWE.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Works as a toggle: if every row is already checked, all are cleared; otherwise all are
    ''' checked. For example, three rows with one unchecked end up all checked.
    ''' </summary>
    Private Sub btnSelectAll_Click(sender As Object, e As EventArgs) Handles btnSelectAll.Click
        Dim intRow As Integer

        Dim bolSelectAllChecked As Boolean = True
        'Check if ALL are selected

        For intRow = 1 To Me.grdEXRT.Rows.Count - 1
            If CBool(Me.grdEXRT.GetData(intRow, 1)) = False Then
                bolSelectAllChecked = False
                Exit For
            End If
        Next
        For intRow = 1 To Me.grdEXRT.Rows.Count - 1
            ' Only cells whose value differs are written, so rows that already match are not
            ' changed.
            If CBool(Me.grdEXRT.GetData(intRow, 1)) <> (bolSelectAllChecked = False) Then _
                Me.grdEXRT.SetData(intRow, 1, (bolSelectAllChecked = False))
        Next
    End Sub

    ''' <summary>
    ''' A new plan code restores the defaults, resets the overrides to the blank -1 entry and
    ''' reloads the grid for the new plan code, dropping grid edits.
    ''' </summary>
    Private Sub cboPlanCode_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboPlanCode.SelectionChangeCommitted
        Me.chkDefault.Checked = True

        Me.cboCPWD.SelectedValue = -1
        Me.cboCPWE.SelectedValue = -1
        Me.cboGTWD.SelectedValue = -1
        Me.cboGTWE.SelectedValue = -1

        Me.mintPlanCodeID = Me.cboPlanCode.SelectedValue
        SetupGrid()
    End Sub
#End Region

End Class
