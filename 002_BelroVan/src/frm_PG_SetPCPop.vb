' Lets the user pick a PEGASUS plan code and, row by row, the room types it applies to, then
' either writes per-season plan code data for those rows or removes their plan code dependencies,
' depending on Mode. PlanCodeID and Mode are read when the form loads, so set them before showing
' it. Load fills the plan code, guarantee and cancel code combos and calls SetupGrid, which
' rebuilds the room type grid from PCPopulateSelectGrid for the current plan code. OK runs
' ValidGrid and then walks every grid row against every active season, and in Populate mode can
' send messages through Globals.DeviceServer.
Option Compare Text
Option Explicit On

Imports BelroVan.Business
Imports BelroVan.Business.Pegasus
Imports C1.Win.C1FlexGrid

Public Class frm_PG_SetPCPop

#Region "Declarations"

    ''' <summary>
    ''' Chooses the action of the OK button: Populate writes season data per room type, and UnAssign
    ''' removes the plan code from the checked room types.
    ''' </summary>
    Public Enum PopulateMode
        Populate = 0
        UnAssign = 1
    End Enum

    ''' <summary>
    ''' Rows for the grid as returned by PCPopulateSelectGrid; SetupGrid reloads it each time the
    ''' plan code changes.
    ''' </summary>
    Dim m_dtRT As DataTable

    Dim m_dv As DataView

    ''' <summary>
    ''' Room type list with a blank entry of ID 0 in front; SetupGrid uses it as the display map for
    ''' grid column 2.
    ''' </summary>
    Dim marrRoomType As ArrayList
    Dim marrPlanCode As ArrayList
    ''' <summary>
    ''' Each combo gets its own list, because two ComboBoxes bound to the same list share one
    ''' binding position and would always show the same selection.
    ''' </summary>
    Dim marrGTWD As ArrayList
    Dim marrGTWE As ArrayList
    Dim marrCPWD As ArrayList
    Dim marrCPWE As ArrayList
    ''' <summary>
    ''' Plan code whose room types are shown; it is set from the property before load and from the
    ''' plan code combo afterwards.
    ''' </summary>
    Dim mintPlanCodeID As Integer
    Dim mintMode As PopulateMode = PopulateMode.Populate

#End Region

#Region "Properties"

    ''' <summary>
    ''' Read by Load for the initial combo selection and by SetupGrid for the grid rows, so a value
    ''' set after the form has loaded has no effect until the user picks a plan code.
    ''' </summary>
    Public Property PlanCodeID() As Integer
        Get
            PlanCodeID = mintPlanCodeID
        End Get
        Set(ByVal Value As Integer)
            mintPlanCodeID = Value
        End Set
    End Property

    ''' <summary>
    ''' The setter shows or hides the default checkbox and the four code combos and retitles the
    ''' group box. Grid columns 7 to 9 follow Mode only when SetupGrid runs, so Mode should be set
    ''' before the form loads.
    ''' </summary>
    Public Property Mode() As PopulateMode

        Get
            Mode = mintMode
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
            ' Appended after the Select so both modes share the suffix, for example "UnAssign
            ' PEGASUS Plan Codes / RoomTypes".
            GroupBox1.Text &= " PEGASUS Plan Codes / RoomTypes"
        End Set

    End Property

#End Region

#Region "Form Events"

    Private Sub frm_PG_SetPCPop_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Passing "" for each filter argument builds the list without any of the optional
        ' restrictions that BuildComboArray accepts.
        marrRoomType = BuildComboArray("RoomTypeConfig", "RoomType", "RoomTypeID", "", "", "", "", True)

        ' ID 0 with blank text makes any room type cell holding 0 show as empty through the
        ' DataMap.
        marrRoomType.Insert(0, New ComboArray("", 0))

        ' Unlike the code lists, this list gets no blank entry, so the combo cannot be set to "no
        ' plan code".
        marrPlanCode = BuildComboArray("PG_PlanCode", "PlanCode", "PG_PlanCodeID", "", "", "", "PlanCode", True)

        With cboPlanCode
            .DataSource = marrPlanCode
            .DisplayMember = "Description"
            .ValueMember = "ID"
            ' Selects the plan code passed in through PlanCodeID; programmatic changes like this
            ' one do not raise SelectionChangeCommitted.
            .SelectedValue = mintPlanCodeID
        End With

        Try
            ' A failure here only shows a message; the combos stay unbound and the form still
            ' opens.
            marrGTWD = BuildComboArray("PG_ConfirmationCode", "ConfCode", "PG_ConfirmationCodeID", "", "", "", "ConfCode", True)
            ' -1 marks "nothing chosen"; ValidGrid rejects any value of 0 or less, and a plan code
            ' change resets the combos to it.
            marrGTWD.Insert(0, New ComboArray("", -1))
            marrGTWE = BuildComboArray("PG_ConfirmationCode", "ConfCode", "PG_ConfirmationCodeID", "", "", "", "ConfCode", True)
            marrGTWE.Insert(0, New ComboArray("", -1))
            With cboGTWD
                .DataSource = marrGTWD
                .DisplayMember = "Description"
                .ValueMember = "ID"
            End With

            With cboGTWE
                .DataSource = marrGTWE
                .DisplayMember = "Description"
                .ValueMember = "ID"
            End With
        Catch ex As Exception
            MsgBox("Error loading Confirmation Codes:" & vbCrLf & ex.Message)
        End Try

        Try
            marrCPWD = BuildComboArray("PG_CXLCode", "CodeDesc", "PG_CXLCodeID", "", "", "", "ListOrderID", True)
            marrCPWD.Insert(0, New ComboArray("", -1))
            marrCPWE = BuildComboArray("PG_CXLCode", "CodeDesc", "PG_CXLCodeID", "", "", "", "ListOrderID", True)
            marrCPWE.Insert(0, New ComboArray("", -1))
            With cboCPWD
                .DataSource = marrCPWD
                .DisplayMember = "Description"
                .ValueMember = "ID"
            End With

            With cboCPWE
                .DataSource = marrCPWE
                .DisplayMember = "Description"
                .ValueMember = "ID"
            End With
        Catch ex As Exception
            MsgBox("Error loading Cancel Codes:" & vbCrLf & ex.Message)
        End Try

        ' Starts in default mode, where codes come from each season row; setting Checked raises
        ' CheckedChanged, which disables the four combos.
        chkDefault.Checked = True

        SetupGrid()

    End Sub

    ''' <summary>
    ''' Nothing is written unless validation passes, seasons exist and the plan code maps to a
    ''' discount code above 0. Checked rows are populated or unassigned, unchecked rows are
    ''' repopulated with the last argument True, and the dialog closes with OK.
    ''' </summary>
    Private Sub pbOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.Click

        Dim intResult As Integer = 0
        Dim intCtr As Integer
        Dim dtSeason As DataTable
        Dim dr As DataRow
        Dim objDiscountCodeID As Object
        Dim strMSG As String
        Dim startDateTime As Date
        Dim endDateTime As Date
        Dim strData As String
        Dim strPlancodes As String
        Dim dtMaint As DataTable

        ' ValidGrid returns the combined messages, so the user sees every problem at once and no
        ' row is written.
        strMSG = ValidGrid()
        If strMSG <> "" Then
            MsgBox(strMSG, , Nothing)
            Exit Sub
        End If

        ' The date window in the messages is inclusive: with MaxGDSDays of 365 it runs from the
        ' accounting date to 364 days later.
        startDateTime = AccountingTimeStamp().Date
        endDateTime = startDateTime.AddDays(MaxGDSDays() - 1)

        ' An empty or missing season table stops the whole save at the Else below.
        dtSeason = GetPGSeasonView(0)
        If Not dtSeason Is Nothing AndAlso dtSeason.Rows.Count > 0 Then
            objDiscountCodeID = GetDiscountCodeIDByPlanCodeID(cboPlanCode.SelectedValue)
            ' The lookup result is held in an Object, so with Option Strict off this comparison
            ' converts it at run time.
            If objDiscountCodeID > 0 Then
                strPlancodes = GetPlanCodeByPlanCodeID(cboPlanCode.SelectedValue)
                ' Supplies the UpdateCRSStatus and UpdateCRSRates flags; if no row comes back, no
                ' row is processed but the dialog still closes with OK.
                dtMaint = GetPlanCodes("Where PG_PlanCodeID = " & CInt(cboPlanCode.SelectedValue))
                If Not dtMaint Is Nothing AndAlso dtMaint.Rows.Count > 0 Then
                    ' Row 0 is the header, so data rows run from 1 to Rows.Count - 1; each row
                    ' carries its own IDs, so user sorting does not change which room type gets
                    ' updated.
                    For intCtr = 1 To grdGRRT.Rows.Count - 1
                        ' Column 2 holds the room type ID shown through the DataMap; it goes to
                        ' PCPopulateUpdate and into each message as the room type field.
                        intResult = grdGRRT.GetData(intCtr, 2)
                        ' Column 1 is the APPLY checkbox.
                        If CBool(grdGRRT.GetData(intCtr, 1)) = True Then
                            Select Case Mode
                                Case PopulateMode.Populate
                                    For Each dr In dtSeason.Rows
                                        Try
                                            ' Only seasons with an ID above 0 are written; a
                                            ' failure shows a message and moves on to the next
                                            ' season.
                                            If CInt(dr("PG_SeasonID")) > 0 Then
                                                ' If evaluates only the arm chkDefault points to,
                                                ' so the season code columns are read only when the
                                                ' defaults are used. A failed conversion lands in
                                                ' the Catch below and only that season is skipped.
                                                PCPopulateUpdate(cboPlanCode.SelectedValue, _
                                                                 objDiscountCodeID, _
                                                                 dr("PG_SeasonID"), _
                                                                 dr("VMSeasonID"), _
                                                                 intResult, _
                                                                 grdGRRT.GetData(intCtr, 6), _
                                                                 If(chkDefault.Checked = True, CInt(dr("WD_ConfirmCodeID")), CInt(cboGTWD.SelectedValue)), _
                                                                 If(chkDefault.Checked = True, CInt(dr("WE_ConfirmCodeID")), CInt(cboGTWE.SelectedValue)), _
                                                                 If(chkDefault.Checked = True, CInt(dr("WD_CXLCodeID")), CInt(cboCPWD.SelectedValue)), _
                                                                 If(chkDefault.Checked = True, CInt(dr("WE_CXLCodeID")), CInt(cboCPWE.SelectedValue)), _
                                                                 IIf(grdGRRT.GetDataDisplay(intCtr, 7) <> "", CDec(grdGRRT.GetData(intCtr, 7)), 0), _
                                                                 IIf(grdGRRT.GetDataDisplay(intCtr, 8) <> "", CInt(grdGRRT.GetData(intCtr, 8)), 0), _
                                                                 IIf(grdGRRT.GetDataDisplay(intCtr, 9) <> "", CDec(grdGRRT.GetData(intCtr, 9)), 0), _
                                                                 False _
                                                                )
                                            End If
                                        Catch ex As Exception
                                            MsgBox("Update Error:" & vbCrLf & ex.Message, , Nothing)
                                        End Try
                                    Next
                                    ' Messages are sent only when the license flag is set, and
                                    ' then per room type, according to the plan code's two update
                                    ' flags.
                                    If Globals.LicenseKey.CRPegasus Then
                                        If Not IsDBNull(dtMaint.Rows(0).Item("UpdateCRSStatus")) AndAlso CBool(dtMaint.Rows(0).Item("UpdateCRSStatus")) = True Then
                                            ' The backslash makes the slash literal, so the date
                                            ' keeps "/" separators whatever the culture's date
                                            ' separator is.
                                            strData = Format(startDateTime.Date, "MM\/dd\/yy") & "~"
                                            strData &= Format(endDateTime.Date, "MM\/dd\/yy") & "~"
                                            strData &= CStr(intResult) & "~"
                                            ' The fourth field is left empty, so this message ends
                                            ' with two tildes in a row.
                                            strData &= "~" 'ignore filler 1
                                            Globals.DeviceServer.sbSendPG(enFNCodesToPG._COMAVAIL, strData)

                                            strData = Format(startDateTime.Date, "MM\/dd\/yy") & "~"
                                            strData &= Format(endDateTime.Date, "MM\/dd\/yy") & "~"
                                            strData &= CStr(intResult) & "~"
                                            strData &= strPlancodes & "~"

                                            Globals.DeviceServer.sbSendPG(enFNCodesToPG._HCCHECKIN, strData)
                                        End If
                                        ' The rate message carries the plan code text and a fixed
                                        ' 0 in its fifth field.
                                        If Not IsDBNull(dtMaint.Rows(0).Item("UpdateCRSRates")) AndAlso CBool(dtMaint.Rows(0).Item("UpdateCRSRates")) = True Then
                                            strData = Format(startDateTime.Date, "MM\/dd\/yy") & "~"
                                            strData &= Format(endDateTime.Date, "MM\/dd\/yy") & "~"
                                            strData &= CStr(intResult) & "~"
                                            strData &= strPlancodes & "~"
                                            strData &= "0~" 'ignore filler 1

                                            Globals.DeviceServer.sbSendPG(enFNCodesToPG._RATEMANAGE, strData)
                                        End If
                                    End If
                                Case PopulateMode.UnAssign
                                    ' Column 0 holds the hidden PG room type ID, which the removal
                                    ' uses instead of the VM room type ID.
                                    RemovePGRoomTypeDependencies(grdGRRT.GetData(intCtr, 0), cboPlanCode.SelectedValue)
                            End Select
                            ' Skips the unchecked-row loop below, so a checked row is handled
                            ' exactly once.
                            Continue For
                        End If
                        ' Unchecked rows are still written for every season in Populate mode, with
                        ' the final argument True instead of False.
                        For Each dr In dtSeason.Rows
                            Try
                                Select Case Mode
                                    Case PopulateMode.Populate
                                        If CInt(dr("PG_SeasonID")) > 0 Then
                                            PCPopulateUpdate(cboPlanCode.SelectedValue, _
                                                             objDiscountCodeID, _
                                                             dr("PG_SeasonID"), _
                                                             dr("VMSeasonID"), _
                                                             intResult, _
                                                             grdGRRT.GetData(intCtr, 6), _
                                                             If(chkDefault.Checked = True, CInt(dr("WD_ConfirmCodeID")), CInt(cboGTWD.SelectedValue)), _
                                                             If(chkDefault.Checked = True, CInt(dr("WE_ConfirmCodeID")), CInt(cboGTWE.SelectedValue)), _
                                                             If(chkDefault.Checked = True, CInt(dr("WD_CXLCodeID")), CInt(cboCPWD.SelectedValue)), _
                                                             If(chkDefault.Checked = True, CInt(dr("WE_CXLCodeID")), CInt(cboCPWE.SelectedValue)), _
                                                             IIf(grdGRRT.GetDataDisplay(intCtr, 7) <> "", CDec(grdGRRT.GetData(intCtr, 7)), 0), _
                                                             IIf(grdGRRT.GetDataDisplay(intCtr, 8) <> "", CInt(grdGRRT.GetData(intCtr, 8)), 0), _
                                                             IIf(grdGRRT.GetDataDisplay(intCtr, 9) <> "", CDec(grdGRRT.GetData(intCtr, 9)), 0), _
                                                             True _
                                                            )
                                        End If
                                    ' In UnAssign mode unchecked rows are left untouched.
                                    Case PopulateMode.UnAssign

                                End Select
                            Catch ex As Exception
                                MsgBox("Update Error:" & vbCrLf & ex.Message, , Nothing)
                            End Try
                        Next

                    Next
                    ' Sent once after all rows, with 0 in the room type field and the plan code
                    ' text, rather than once per room type.
                    If Mode = PopulateMode.Populate Then
                        If Globals.LicenseKey.CRPegasus Then
                            strData = Format(startDateTime.Date, "MM\/dd\/yy") & "~"
                            strData &= Format(endDateTime.Date, "MM\/dd\/yy") & "~"
                            strData &= "0~" 'ignore filler 1
                            strData &= strPlancodes & "~"

                            Globals.DeviceServer.sbSendPG(enFNCodesToPG._AVAILMASTER, strData)
                        End If
                    End If
                End If
            Else
                ' No discount code mapping stops the save before any row is written and keeps the
                ' dialog open.
                MsgBox("Error: Valid Travel Click Plancode to VM DiscountCode lookup not found", , Nothing)
                Exit Sub
            End If
        Else
            MsgBox("Error: Active Seasons not found!", , Nothing)
            Exit Sub
        End If
        ' Reached once validation passes and the season and discount code lookups succeed.
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Returns an empty string when everything is valid, otherwise one line per problem found.
    ''' </summary>
    Private Function ValidGrid() As String

        Dim strMsg As String = ""
        Dim intCtr As Integer

        ' The combos matter only when defaults are off, because pbOK then uses them instead of the
        ' season's codes.
        If chkDefault.Checked = False Then
            If cboGTWD.SelectedValue <= 0 OrElse cboGTWE.SelectedValue <= 0 OrElse cboCPWD.SelectedValue <= 0 OrElse cboCPWE.SelectedValue <= 0 Then
                strMsg &= "All Default Guarantee Types and Cancel Codes not selected" & vbCrLf
            End If
        End If

        For intCtr = 1 To grdGRRT.Rows.Count - 1
            If CBool(grdGRRT.GetData(intCtr, 1)) = True Then
                ' Allocation must be a number from 1 to the room count in column 5; with 10 rooms,
                ' 0 and 11 are both rejected.
                If grdGRRT.GetDataDisplay(intCtr, 6) = "" OrElse Not IsNumeric(grdGRRT.GetData(intCtr, 6)) OrElse CInt(grdGRRT.GetData(intCtr, 6)) <= 0 OrElse CInt(grdGRRT.GetData(intCtr, 6)) > CInt(grdGRRT.GetData(intCtr, 5)) Then
                    strMsg &= "RoomType: " & grdGRRT.GetDataDisplay(intCtr, 2) & " - Invalid Allocation Quantity specified" & vbCrLf
                End If
                ' AndAlso binds tighter than OrElse, so each field is tested separately and a
                ' blank field counts as valid; the text of columns 8 and 9 is compared with 0 by
                ' late-bound conversion.
                If grdGRRT.GetDataDisplay(intCtr, 7) <> "" AndAlso CDec(grdGRRT.GetDataDisplay(intCtr, 7)) < 0 OrElse (grdGRRT.GetDataDisplay(intCtr, 8) <> "" AndAlso grdGRRT.GetDataDisplay(intCtr, 8) < 0) OrElse (grdGRRT.GetDataDisplay(intCtr, 9) <> "" AndAlso grdGRRT.GetDataDisplay(intCtr, 9) < 0) Then
                    strMsg &= "RoomType: " & grdGRRT.GetDataDisplay(intCtr, 2) & " - Invalid Rate information" & vbCrLf
                End If
            End If
        Next

        ' Only checked rows are checked, so unchecked rows reach PCPopulateUpdate without these
        ' checks.
        ValidGrid = strMsg

    End Function

    Private Sub pbCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub pbOK_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseLeave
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

#End Region

#Region "Private Methods"

    ''' <summary>
    ''' Rebuilds the grid from scratch for mintPlanCodeID: a hidden PG room type ID, APPLY, VM room
    ''' type, PG room type, amenity, room count, allocation, rate, guests, additional guests and
    ''' assigned flag.
    ''' </summary>
    Private Sub SetupGrid()
        Dim intCtr As Integer
        Dim objRoomType As ComboArray
        Dim objDictionary As New System.Collections.Specialized.ListDictionary

        grdGRRT.Clear()
        ' Leaves only the header row before the new data is loaded.
        grdGRRT.Rows.Count = 1

        m_dtRT = PCPopulateSelectGrid(mintPlanCodeID)
        m_dv = New DataView(m_dtRT)

        grdGRRT.Cols.Count = 11
        grdGRRT.Rows.Count = m_dtRT.Rows.Count + 1

        grdGRRT.Cols(0).AllowEditing = False
        grdGRRT.Cols(0).Visible = False
        grdGRRT.Cols(1).AllowEditing = True
        grdGRRT.Cols(1).Visible = True
        grdGRRT.Cols(2).AllowEditing = False
        grdGRRT.Cols(3).AllowEditing = False
        grdGRRT.Cols(4).AllowEditing = False
        grdGRRT.Cols(5).AllowEditing = False

        grdGRRT.Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
        grdGRRT.Cols(2).TextAlignFixed = TextAlignEnum.CenterCenter
        grdGRRT.Cols(3).TextAlignFixed = TextAlignEnum.CenterCenter
        grdGRRT.Cols(4).TextAlignFixed = TextAlignEnum.CenterCenter

        grdGRRT.Cols(1).TextAlign = TextAlignEnum.LeftCenter
        grdGRRT.Cols(2).TextAlign = TextAlignEnum.CenterCenter
        grdGRRT.Cols(3).TextAlign = TextAlignEnum.CenterCenter
        grdGRRT.Cols(4).TextAlign = TextAlignEnum.LeftCenter

        grdGRRT.Cols(1).Width = 50
        grdGRRT.Cols(2).Width = 65
        grdGRRT.Cols(3).Width = 75
        grdGRRT.Cols(4).Width = 85
        grdGRRT.Cols(5).Width = 70
        grdGRRT.Cols(6).Width = 80
        grdGRRT.Cols(7).Width = 80
        grdGRRT.Cols(8).Width = 100
        grdGRRT.Cols(9).Width = 100

        grdGRRT(0, 1) = "APPLY"
        grdGRRT(0, 2) = "VM RT"
        grdGRRT(0, 3) = "PG RT"
        grdGRRT(0, 4) = "AMENITY"
        grdGRRT(0, 5) = "# ROOMS"
        grdGRRT(0, 6) = "# ALLOC"
        grdGRRT(0, 7) = "RATE"
        grdGRRT(0, 8) = "# OF GUESTS"
        grdGRRT(0, 9) = "ADDL GUESTS"

        ' Rate and guest columns are shown only in Populate mode, since UnAssign passes no rate
        ' data.
        grdGRRT.Cols(7).Visible = (Mode = PopulateMode.Populate)
        grdGRRT.Cols(8).Visible = (Mode = PopulateMode.Populate)
        grdGRRT.Cols(9).Visible = (Mode = PopulateMode.Populate)

        grdGRRT.Cols(10).AllowEditing = False
        grdGRRT.Cols(10).Width = 50
        grdGRRT(0, 10) = "ASGND"

        ' Styles the header row across all columns.
        PaintGrid(grdGRRT, 0, 1, 0, grdGRRT.Cols.Count - 1, -1, -1, -1, -1)

        ' Users may sort by one column; the save reads the IDs from each row, so sorting is
        ' harmless.
        grdGRRT.AllowSorting = AllowSortingEnum.SingleColumn
        grdGRRT.ShowSortPosition = ShowSortPositionEnum.Both

        intCtr = 0

        grdGRRT.Cols(0).DataType = GetType(Integer)
        grdGRRT.Cols(1).DataType = GetType(Boolean)
        grdGRRT.Cols(2).DataType = GetType(Integer)
        grdGRRT.Cols(3).DataType = GetType(String)
        grdGRRT.Cols(4).DataType = GetType(String)
        grdGRRT.Cols(5).DataType = GetType(Integer)
        grdGRRT.Cols(6).DataType = GetType(Integer)
        grdGRRT.Cols(7).DataType = GetType(Decimal)
        grdGRRT.Cols(8).DataType = GetType(Integer)
        grdGRRT.Cols(9).DataType = GetType(Decimal)
        grdGRRT.Cols(10).DataType = GetType(Boolean)

        While intCtr < m_dtRT.Rows.Count
            grdGRRT.Rows.Add()
            grdGRRT(intCtr + 1, 0) = CInt(m_dtRT.Rows(intCtr).Item("PG_RoomTypeID"))
            grdGRRT(intCtr + 1, 1) = CBool(m_dtRT.Rows(intCtr).Item("Selected"))
            grdGRRT(intCtr + 1, 2) = CInt(m_dtRT.Rows(intCtr).Item("VM_RoomTypeID"))
            grdGRRT(intCtr + 1, 3) = CStr(m_dtRT.Rows(intCtr).Item("PG_RoomType"))
            grdGRRT(intCtr + 1, 4) = CStr(m_dtRT.Rows(intCtr).Item("RoomQualifier"))
            grdGRRT(intCtr + 1, 5) = CStr(m_dtRT.Rows(intCtr).Item("NumRooms"))
            ' Allocation starts equal to the room count, the largest value ValidGrid accepts.
            grdGRRT(intCtr + 1, 6) = CStr(m_dtRT.Rows(intCtr).Item("NumRooms"))
            grdGRRT(intCtr + 1, 10) = CBool(m_dtRT.Rows(intCtr).Item("Assigned"))

            intCtr += 1
        End While

        ' Cuts the grid back to one header plus one row per table row, removing any extra rows
        ' that Rows.Add appended after the count was set.
        grdGRRT.Rows.Count = intCtr + 1

        ' ListDictionary.Add throws on a duplicate key, so the room type list must not repeat an
        ' ID.
        For Each objRoomType In marrRoomType
            objDictionary.Add(objRoomType.ID, Trim(objRoomType.Description))
        Next

        grdGRRT.Cols(2).DataMap = objDictionary
        grdGRRT.Cols(2).TextAlign = TextAlignEnum.CenterCenter
        grdGRRT.Cols(3).TextAlign = TextAlignEnum.CenterCenter

    End Sub

#End Region

#Region "Archived"

    ''' <summary>
    ''' When defaults are used the combos are disabled, because pbOK then takes each season's own
    ''' codes.
    ''' </summary>
    Private Sub chkDefault_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDefault.CheckedChanged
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
    ''' Acts as a toggle: if every row is checked all are cleared, otherwise all are checked; for
    ''' three rows with one unchecked, all three become checked.
    ''' </summary>
    Private Sub btnSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectAll.Click
        Dim intCtr As Integer
        Dim blnResult As Boolean = True
        For intCtr = 1 To grdGRRT.Rows.Count - 1
            If Not CBool(grdGRRT.GetData(intCtr, 1)) Then
                blnResult = False
                Exit For
            End If
        Next
        For intCtr = 1 To grdGRRT.Rows.Count - 1
            ' Writes only the cells that differ from the target value.
            If CBool(grdGRRT.GetData(intCtr, 1)) <> Not blnResult Then
                grdGRRT.SetData(intCtr, 1, Not blnResult)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Raised only by a user choice, not by the SelectedValue set in Load.
    ''' </summary>
    Private Sub cboPlanCode_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboPlanCode.SelectionChangeCommitted
        ' Returning to defaults and blank codes makes sure choices made for the previous plan code
        ' are not carried over.
        chkDefault.Checked = True 'Reset

        cboCPWD.SelectedValue = -1
        cboCPWE.SelectedValue = -1
        cboGTWD.SelectedValue = -1
        cboGTWE.SelectedValue = -1

        ' Updated before SetupGrid, which reads the field to load the new plan code's rows.
        mintPlanCodeID = cboPlanCode.SelectedValue

        SetupGrid()

    End Sub

#End Region

End Class
