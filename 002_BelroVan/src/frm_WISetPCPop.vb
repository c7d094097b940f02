' Lets the user pick a plan code and tick room types in a grid, then writes or removes that plan
' code's room type settings across the active seasons. Load fills the lookup combos and calls
' SetupGrid, which builds grdWIRT from WindSurfer.PCPopulateSelectGrid for mintPlanCodeID. A
' committed plan code change resets the override combos and rebuilds the grid. PlanCodeID and Mode
' must be set before the form loads, because Load and SetupGrid read them. On OK, ValidGrid checks
' the ticked rows, then pbOK_Click walks each grid row against each season row and sends
' WindSurfer requests when the license allows it.
Option Compare Text

#Region "AccessCodes"
#End Region

Imports BelroVan.Business
Imports C1.Win.C1FlexGrid

Partial Public Class frm_WISetPCPop
    Inherits System.Windows.Forms.Form

#Region "Class Variables"

    ''' <summary>
    ''' Rows behind the grid, one per room type. SetupGrid refills this each time it runs, and grid
    ''' row i+1 holds the data of row i.
    ''' </summary>
    Private m_dtRT As DataTable
    ''' <summary>
    ''' A view over m_dtRT that SetupGrid rebuilds together with it.
    ''' </summary>
    Private m_dv As DataView
    ''' <summary>
    ''' Each combo gets its own list, even where two combos share a source table, so the combos do
    ''' not share one binding position and move together.
    ''' </summary>
    Private marrRoomType, marrPlanCode, marrGTWD, marrGTWE, marrCPWD, marrCPWE As ArrayList

    ''' <summary>
    ''' Populate writes plan code settings for each season. UnAssign removes dependencies for the
    ''' ticked room types and hides the rate and override inputs.
    ''' </summary>
    Enum PopulateMode
        Populate
        UnAssign
    End Enum

    ''' <summary>
    ''' Plan code shown in the grid. The caller sets it through PlanCodeID before load, and
    ''' cboPlanCode_SelectionChangeCommitted replaces it when the user commits a new choice.
    ''' </summary>
    Private mintPlanCodeID As Integer
    ''' <summary>
    ''' Setting the field directly does not run the Mode setter, so the controls keep their designer
    ''' state until Mode is assigned.
    ''' </summary>
    Private mintMode As PopulateMode = PopulateMode.Populate

#End Region


#Region "Class Constructors"
#End Region

#Region "Class Properties"
    ''' <summary>
    ''' Read only during Load and SetupGrid. Setting it after the form has loaded does not rebuild
    ''' the grid.
    ''' </summary>
    Public Property PlanCodeID() As Integer
        Get
            Return mintPlanCodeID
        End Get
        Set(ByVal Value As Integer)
            mintPlanCodeID = Value
        End Set
    End Property

    ''' <summary>
    ''' The setter shows or hides the guarantee and cancel override controls to match the mode.
    ''' SetupGrid reads Mode to hide the rate columns, so assign Mode before the form loads.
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

            ' Appended after the mode word, so the title reads, for example, "UnAssign WindSurfer
            ' Plan Codes / RoomTypes".
            Me.GroupBox1.Text &= " WindSurfer Plan Codes / RoomTypes"
        End Set
    End Property

#End Region


#Region "Form Event Handlers"

    ''' <summary>
    ''' The order matters here: marrRoomType must exist before SetupGrid, which builds the room type
    ''' column's display map from it. The combos are bound before chkDefault is set so that its
    ''' handler acts on combos that are already populated.
    ''' </summary>
    Private Sub frm_WISetPCPop_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Build the RoomType list
        marrRoomType = Utility.BuildComboArray("RoomTypeConfig", "RoomType", "RoomTypeID", "", "", "", "", True)
        ' A blank entry with ID 0, so a room type ID of 0 shows as blank in the grid's display
        ' map.
        marrRoomType.Insert(0, (New ComboArray("", 0)))

        'Populate the PlanCode combo
        Me.marrPlanCode = Utility.BuildComboArray("WI_PlanCode", "PlanCode", "WI_PlanCodeID", "", "", "", "PlanCode", True)
        Me.cboPlanCode.DataSource = Me.marrPlanCode
        Me.cboPlanCode.DisplayMember = "Description"
        Me.cboPlanCode.ValueMember = "ID"
        ' Preselects the plan code the caller passed in through PlanCodeID.
        cboPlanCode.SelectedValue = Me.mintPlanCodeID

        ' Populate GT combos
        Try
            ' A blank entry with ID -1 goes first, and ValidGrid treats any value of 0 or less as
            ' no choice made.
            marrGTWD = Utility.BuildComboArray("WI_ConfirmationCode", "ConfCode", "WI_ConfirmationCodeID", "", "", "", "ConfCode", True)
            marrGTWD.Insert(0, (New ComboArray("", -1)))

            marrGTWE = Utility.BuildComboArray("WI_ConfirmationCode", "ConfCode", "WI_ConfirmationCodeID", "", "", "", "ConfCode", True)
            marrGTWE.Insert(0, (New ComboArray("", -1)))

            cboGTWD.DataSource = Me.marrGTWD
            cboGTWD.DisplayMember = "Description"
            cboGTWD.ValueMember = "ID"
            cboGTWE.DataSource = Me.marrGTWE
            cboGTWE.DisplayMember = "Description"
            cboGTWE.ValueMember = "ID"
        Catch ex As Exception
            ' Load goes on after this message, so the grid is still built even if these combos are
            ' left empty.
            MsgBox("Error loading Confirmation Codes:" & vbCrLf & ex.Message)
        End Try

        ' Populate Cxl Pol combos
        Try
            marrCPWD = Utility.BuildComboArray("WI_CXLCode", "CodeDesc", "WI_CXLCodeID", "", "", "", "ListOrderID", True)
            marrCPWD.Insert(0, (New ComboArray("", -1)))

            marrCPWE = Utility.BuildComboArray("WI_CXLCode", "CodeDesc", "WI_CXLCodeID", "", "", "", "ListOrderID", True)
            marrCPWE.Insert(0, (New ComboArray("", -1)))

            cboCPWD.DataSource = Me.marrCPWD
            cboCPWD.DisplayMember = "Description"
            cboCPWD.ValueMember = "ID"
            cboCPWE.DataSource = Me.marrCPWE
            cboCPWE.DisplayMember = "Description"
            cboCPWE.ValueMember = "ID"
        Catch ex As Exception
            MsgBox("Error loading Cancel Codes:" & vbCrLf & ex.Message)
        End Try

        ' Checked means each season's own confirmation and cancel codes are used. A change raises
        ' chkDefault_CheckedChanged, which disables the override combos.
        chkDefault.Checked = True

        ' Runs after marrRoomType is built, because SetupGrid needs it for the column 2 map.
        SetupGrid()

        'Set the picture for the Apply/Cancel/Select All buttons
        Me.pbOK.Image = frmSAM_pic.pbOK_G.Image
        Me.pbCancel.Image = frmSAM_pic.pbCancel_G.Image
        Me.btnSelectAll.Image = frmSAM_pic.pbSelAll.Image
    End Sub

    ''' <summary>
    ''' Validates the grid first, then looks up the active seasons, the discount code and the plan
    ''' code row. Each grid row is then applied per season according to Mode. The form closes with
    ''' OK only when the season and discount code lookups succeed; on their errors it stays open.
    ''' </summary>
    Private Sub pbOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.Click
        ' Holds the VM room type ID from column 2 of the current row. It goes to PCPopulateUpdate
        ' and into the request strings.
        Dim li As Integer = 0
        Dim strErr As String
        Dim dr As DataRow
        Dim dt As DataTable
        Dim i As Integer
        Dim intDiscCodeID As Object
        Dim dFromDate, dToDate As Date

        strErr = ValidGrid()
        If strErr <> "" Then
            MsgBox(strErr)
            Exit Sub
        End If

        ' The request window runs from the accounting day through MaxGDSDays - 1 days later,
        ' inclusive. For example, if MaxGDSDays were 3, the window would cover day D to day D+2.
        dFromDate = Utility.AccountingTimeStamp.Date
        dToDate = dFromDate.AddDays(WindSurfer.MaxGDSDays - 1)

        'Get the active Season(s)
        dt = WindSurfer.GetWISeasonView(0)
        If Not dt Is Nothing AndAlso dt.Rows.Count > 0 Then
            ' Get DiscCodeID for this planCodeID
            intDiscCodeID = WindSurfer.GetDiscountCodeIDByPlanCodeID(CInt(cboPlanCode.SelectedValue))

            ' Nothing is written unless the plan code maps to a discount code ID greater than 0.
            If intDiscCodeID > 0 Then
                Dim strPC As String
                strPC = WindSurfer.GetPlanCodeByPlanCodeID(CInt(cboPlanCode.SelectedValue))

                Dim drPC As DataTable
                drPC = WindSurfer.GetPlanCodes("Where WI_PlanCodeID = " & CInt(cboPlanCode.SelectedValue))

                ' If the plan code row is not found, no row is processed, but the form still
                ' closes with OK below.
                If Not drPC Is Nothing AndAlso drPC.Rows.Count > 0 Then
                    'Loop through the entire RoomType list
                    For i = 1 To grdWIRT.Rows.Count - 1
                        'Get the RoomTypeID
                        li = CInt(grdWIRT.GetData(i, 2))

                        'If the Roomtype is APPLY checked
                        If CBool(grdWIRT.GetData(i, 1)) = True Then
                            ' For a ticked row in Populate mode, one update is made per season
                            ' with the final flag False. The guarantee and cancel codes come from
                            ' the season row when chkDefault is checked, and from the override
                            ' combos otherwise. A blank rate, guest or additional guest cell is
                            ' sent as 0.
                            Select Case Mode
                                Case PopulateMode.Populate
                                    'Add A Row for each WISeason
                                    For Each dr In dt.Rows
                                        Try
                                            If CInt(dr("WI_SeasonID")) > 0 Then
                                                WindSurfer.PCPopulateUpdate(CInt(cboPlanCode.SelectedValue), CInt(intDiscCodeID), _
                                                                                 CInt(dr("WI_SeasonID")), _
                                                                                 CInt(dr("VMSeasonID")), _
                                                                                 li, _
                                                                                 CInt(grdWIRT.GetData(i, 6)), _
                                                                                 If(chkDefault.Checked, CInt(dr("WD_ConfirmCodeID")), CInt(cboGTWD.SelectedValue)), _
                                                                                 If(chkDefault.Checked, CInt(dr("WE_ConfirmCodeID")), CInt(cboGTWE.SelectedValue)), _
                                                                                 If(chkDefault.Checked, CInt(dr("WD_CXLCodeID")), CInt(cboCPWD.SelectedValue)), _
                                                                                 If(chkDefault.Checked, CInt(dr("WE_CXLCodeID")), CInt(cboCPWE.SelectedValue)), _
                                                                                 CDec(IIf(grdWIRT.GetDataDisplay(i, 7) <> "", CDec(grdWIRT.GetData(i, 7)), 0)), _
                                                                                 CInt(IIf(grdWIRT.GetDataDisplay(i, 8) <> "", CInt(grdWIRT.GetData(i, 8)), 0)), _
                                                                                 CDec(IIf(grdWIRT.GetDataDisplay(i, 9) <> "", CDec(grdWIRT.GetData(i, 9)), 0)), _
                                                                                 False _
                                                                                )
                                            End If
                                        Catch ex As Exception
                                            ' A failure affects only this season. The message
                                            ' shows and the loop moves on to the next season.
                                            MsgBox("Update Error:" & vbCrLf & ex.Message)
                                        End Try
                                    Next dr

                                    ' Sent once per ticked room type, after all its seasons are
                                    ' updated. Each request goes out only if the matching flag on
                                    ' the plan code row is set and not null.
                                    If Globals.LicenseKey.CRWindSurfer = True Then
                                        ' Send Request Activity
                                        If Not IsDBNull(drPC.Rows(0).Item("UpdateCRSStatus")) AndAlso _
                                            CBool(drPC.Rows(0).Item("UpdateCRSStatus")) = True Then
                                            ' The fields are the from date, the to date, the VM
                                            ' room type ID and the plan code, each followed by
                                            ' "~". The backslash makes the slash literal, whatever
                                            ' the culture's date separator is.
                                            Dim strParams As String = Format(dFromDate.Date, "MM\/dd\/yy") & "~"
                                            strParams &= Format(dToDate.Date, "MM\/dd\/yy") & "~"
                                            strParams &= li & "~"
                                            strParams &= strPC & "~"
                                            Globals.DeviceServer.sbSendWI(enFNCodesToWI.WI_SET_RES_REQUEST_ACTIVITY, strParams)
                                        End If

                                        Dim strParamRate As String

                                        If Not IsDBNull(drPC.Rows(0).Item("UpdateCRSRates")) AndAlso _
                                           CBool(drPC.Rows(0).Item("UpdateCRSRates")) = True Then
                                            strParamRate = Format(dFromDate.Date, "MM\/dd\/yy") & "~"
                                            strParamRate &= Format(dToDate.Date, "MM\/dd\/yy") & "~"
                                            strParamRate &= li & "~"
                                            strParamRate &= strPC & "~"
                                            ' The rate request carries one more field than the
                                            ' activity request, fixed at 0.
                                            strParamRate &= "0~"

                                            Globals.DeviceServer.sbSendWI(enFNCodesToWI.WI_SET_RES_REQUEST_RATE, strParamRate)
                                        End If
                                    End If
                                Case PopulateMode.UnAssign
                                    ' UnAssign passes column 0, the WI room type ID, not li, which
                                    ' holds the VM room type ID.
                                    WindSurfer.RemoveWIRoomTypeDependencies(CInt(grdWIRT.GetData(i, 0)), CInt(cboPlanCode.SelectedValue))
                            End Select
                        Else
                            ' In Populate mode, unticked rows are also sent for each season, with
                            ' the final flag True. ValidGrid does not check these rows' cells, so
                            ' a conversion error here is caught and reported below. In UnAssign
                            ' mode, unticked rows are left alone.
                            For Each dr In dt.Rows
                                Try
                                    Select Case Mode
                                        Case PopulateMode.Populate
                                            If CInt(dr("WI_SeasonID")) > 0 Then
                                                WindSurfer.PCPopulateUpdate(CInt(cboPlanCode.SelectedValue), CInt(intDiscCodeID), _
                                                                                 CInt(dr("WI_SeasonID")), _
                                                                                 CInt(dr("VMSeasonID")), _
                                                                                 li, _
                                                                                 CInt(grdWIRT.GetData(i, 6)), _
                                                                                 If(chkDefault.Checked, CInt(dr("WD_ConfirmCodeID")), CInt(cboGTWD.SelectedValue)), _
                                                                                 If(chkDefault.Checked, CInt(dr("WE_ConfirmCodeID")), CInt(cboGTWE.SelectedValue)), _
                                                                                 If(chkDefault.Checked, CInt(dr("WD_CXLCodeID")), CInt(cboCPWD.SelectedValue)), _
                                                                                 If(chkDefault.Checked, CInt(dr("WE_CXLCodeID")), CInt(cboCPWE.SelectedValue)), _
                                                                                 CDec(IIf(grdWIRT.GetDataDisplay(i, 7) <> "", CDec(grdWIRT.GetData(i, 7)), 0)), _
                                                                                 CInt(IIf(grdWIRT.GetDataDisplay(i, 8) <> "", CInt(grdWIRT.GetData(i, 8)), 0)), _
                                                                                 CDec(IIf(grdWIRT.GetDataDisplay(i, 9) <> "", CDec(grdWIRT.GetData(i, 9)), 0)), _
                                                                                 True _
                                                                                )
                                            End If
                                        Case PopulateMode.UnAssign
                                    End Select
                                Catch ex As Exception
                                    MsgBox("Update Error:" & vbCrLf & ex.Message)
                                End Try
                            Next dr
                        End If

                    Next i
                    ' Send OnHold activity
                    If Mode = PopulateMode.Populate AndAlso Globals.LicenseKey.CRWindSurfer = True Then
                        ' Sent once per OK, after all rows, with 0 in the room type field. Unlike
                        ' the per room type requests, it does not depend on the plan code flags.
                        Dim strParams As String = Format(dFromDate.Date, "MM\/dd\/yy") & "~"
                        strParams &= Format(dToDate.Date, "MM\/dd\/yy") & "~"
                        strParams &= "0~" & strPC & "~"
                        Globals.DeviceServer.sbSendWI(enFNCodesToWI.WI_SET_RES_REQUEST_ONHOLD, strParams)
                    End If
                End If
            Else
                MsgBox("Error: Valid WindSurfer Plancode to VM DiscountCode lookup not found")
                Exit Sub
            End If
        Else
            MsgBox("Error: Active Seasons not found!")
            Exit Sub
        End If
        ' Reached once validation passes and the season and discount code lookups succeed.
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Returns every problem found, one per line, and an empty string when the input is valid. The
    ''' override combos are checked only when chkDefault is unchecked. Rows are checked only when
    ''' APPLY is ticked.
    ''' </summary>
    Private Function ValidGrid() As String
        Dim i As Integer
        ValidGrid = ""

        If chkDefault.Checked = False Then
            ' A value of -1 is the blank entry added at load, so any override left blank fails
            ' this check.
            If (cboGTWD.SelectedValue <= 0 OrElse _
               cboGTWE.SelectedValue <= 0 OrElse _
               cboCPWD.SelectedValue <= 0 OrElse _
               cboCPWE.SelectedValue <= 0) Then
                ValidGrid &= "All Default Guarantee Types and Cancel Codes not selected" & vbCrLf
            End If
        End If

        For i = 1 To grdWIRT.Rows.Count - 1

            If CBool(grdWIRT.GetData(i, 1)) = True Then

                ' OrElse stops at the first failing test, so CInt runs only on text that has
                ' already passed IsNumeric. The allocation must fall between 1 and the room count
                ' in column 5. For example, with 10 rooms, 12 fails and 10 passes.
                If grdWIRT.GetDataDisplay(i, 6) = "" OrElse _
                    Not IsNumeric(grdWIRT.GetData(i, 6)) OrElse _
                    CInt(grdWIRT.GetData(i, 6)) <= 0 OrElse _
                    CInt(grdWIRT.GetData(i, 6)) > CInt(grdWIRT.GetData(i, 5)) Then

                    ValidGrid &= "RoomType: " & grdWIRT.GetDataDisplay(i, 2) & " - Invalid Allocation Quantity specified" & vbCrLf
                End If

                '  If Rate, Number of Guests or Additional Guests is negative (blank ok)
                If (grdWIRT.GetDataDisplay(i, 7) <> "" AndAlso CDec(grdWIRT.GetDataDisplay(i, 7)) < 0) OrElse _
                    (grdWIRT.GetDataDisplay(i, 8) <> "" AndAlso CDbl(grdWIRT.GetDataDisplay(i, 8)) < 0) _
                    OrElse (grdWIRT.GetDataDisplay(i, 9) <> "" AndAlso CDbl(grdWIRT.GetDataDisplay(i, 9)) < 0) Then

                    ValidGrid &= "RoomType: " & grdWIRT.GetDataDisplay(i, 2) & " - Invalid Rate information" & vbCrLf
                End If

            End If
        Next i

        Return ValidGrid
    End Function

    Private Sub pbCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.Click

        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' The _G image is the resting picture and the _B image is shown while the pointer is over the
    ''' button. The same pairing is used for Cancel.
    ''' </summary>
    Private Sub pbOK_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseLeave
        Me.pbOK.Image = frmSAM_pic.pbOK_G.Image
    End Sub


    Private Sub pbOK_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseEnter
        Me.pbOK.Image = frmSAM_pic.pbOK_B.Image
    End Sub


    Private Sub pbCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave
        Me.pbCancel.Image = frmSAM_pic.pbCancel_G.Image
    End Sub


    Private Sub pbCancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter
        Me.pbCancel.Image = frmSAM_pic.pbCancel_B.Image
    End Sub

#End Region

#Region "Form Property Procedures"

#End Region

#Region "Methods"

    ''' <summary>
    ''' Rebuilds grdWIRT with the header in row 0 and one row per room type. The column layout is: 0
    ''' hidden WI room type ID, 1 APPLY, 2 VM room type shown through a map, 3 and 4 text, 5 room
    ''' count, 6 allocation, 7 to 9 rate inputs, 10 assigned flag. ValidGrid and pbOK_Click read
    ''' these columns by index, so moving a column breaks both.
    ''' </summary>
    Private Sub SetupGrid()
        Dim i As Integer
        Dim MyMap As New System.Collections.Specialized.ListDictionary
        Dim c As ComboArray

        'Clear the contents
        grdWIRT.Clear()
        ' Count 1 keeps only the header row after Clear.
        grdWIRT.Rows.Count = 1
        m_dtRT = WindSurfer.PCPopulateSelectGrid(Me.mintPlanCodeID)
        m_dv = New DataView(m_dtRT)

        ' setup the columns
        grdWIRT.Cols.Count = 11
        grdWIRT.Rows.Count = m_dtRT.Rows.Count + 1

        grdWIRT.Cols(0).AllowEditing = False
        grdWIRT.Cols(0).Visible = False

        grdWIRT.Cols(1).AllowEditing = True
        grdWIRT.Cols(1).Visible = True

        grdWIRT.Cols(2).AllowEditing = False

        grdWIRT.Cols(3).AllowEditing = False

        grdWIRT.Cols(4).AllowEditing = False

        grdWIRT.Cols(5).AllowEditing = False

        grdWIRT.Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
        grdWIRT.Cols(2).TextAlignFixed = TextAlignEnum.CenterCenter
        grdWIRT.Cols(3).TextAlignFixed = TextAlignEnum.CenterCenter
        grdWIRT.Cols(4).TextAlignFixed = TextAlignEnum.CenterCenter

        grdWIRT.Cols(1).TextAlign = TextAlignEnum.LeftCenter
        grdWIRT.Cols(2).TextAlign = TextAlignEnum.CenterCenter
        grdWIRT.Cols(3).TextAlign = TextAlignEnum.CenterCenter
        grdWIRT.Cols(4).TextAlign = TextAlignEnum.LeftCenter

        grdWIRT.Cols(1).Width = 50
        grdWIRT.Cols(2).Width = 65
        grdWIRT.Cols(3).Width = 75
        grdWIRT.Cols(4).Width = 85
        grdWIRT.Cols(5).Width = 70
        grdWIRT.Cols(6).Width = 80
        grdWIRT.Cols(7).Width = 80
        grdWIRT.Cols(8).Width = 100
        grdWIRT.Cols(9).Width = 100

        grdWIRT(0, 1) = "APPLY"
        grdWIRT(0, 2) = "VM RT"
        grdWIRT(0, 3) = "WI RT"
        grdWIRT(0, 4) = "AMENITY"
        grdWIRT(0, 5) = "# ROOMS"
        grdWIRT(0, 6) = "# ALLOC"
        grdWIRT(0, 7) = "RATE"
        grdWIRT(0, 8) = "# OF GUESTS"
        grdWIRT(0, 9) = "ADDL GUESTS"

        ' Rate, guest and additional guest columns show only in Populate mode, which is why Mode
        ' has to be set before Load.
        grdWIRT.Cols(7).Visible = (Mode = PopulateMode.Populate)
        grdWIRT.Cols(8).Visible = (Mode = PopulateMode.Populate)
        grdWIRT.Cols(9).Visible = (Mode = PopulateMode.Populate)

        grdWIRT.Cols(10).AllowEditing = False
        grdWIRT.Cols(10).Width = 50
        grdWIRT(0, 10) = "ASGND"

        PaintGrid(grdWIRT, 0, 1, 0, grdWIRT.Cols.Count - 1, -1, -1, -1, -1)

        grdWIRT.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.SingleColumn
        grdWIRT.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.Both


        i = 0
        ' The data types make the grid convert entered text, and the Boolean columns 1 and 10
        ' display as check boxes.
        grdWIRT.Cols(0).DataType = GetType(System.Int32)
        grdWIRT.Cols(1).DataType = GetType(System.Boolean)
        grdWIRT.Cols(2).DataType = GetType(System.Int32)
        grdWIRT.Cols(3).DataType = GetType(System.String)
        grdWIRT.Cols(4).DataType = GetType(System.String)
        grdWIRT.Cols(5).DataType = GetType(System.Int32)
        grdWIRT.Cols(6).DataType = GetType(System.Int32)
        grdWIRT.Cols(7).DataType = GetType(System.Decimal)
        grdWIRT.Cols(8).DataType = GetType(System.Int32)
        grdWIRT.Cols(9).DataType = GetType(System.Decimal)
        grdWIRT.Cols(10).DataType = GetType(System.Boolean)

        Do While i < m_dtRT.Rows.Count
            grdWIRT.Rows.Add()
            grdWIRT.Item(i + 1, 0) = CInt(m_dtRT.Rows(i).Item("WI_RoomTypeID"))
            grdWIRT.Item(i + 1, 1) = CBool(m_dtRT.Rows(i).Item("Selected"))
            grdWIRT.Item(i + 1, 2) = CInt(m_dtRT.Rows(i).Item("VM_RoomTypeID"))
            grdWIRT.Item(i + 1, 3) = CStr(m_dtRT.Rows(i).Item("WI_RoomType"))
            grdWIRT.Item(i + 1, 4) = CStr(m_dtRT.Rows(i).Item("RoomQualifier"))
            ' The allocation in column 6 starts at the full room count, which meets ValidGrid's
            ' upper bound until the user lowers it.
            grdWIRT.Item(i + 1, 5) = CStr(m_dtRT.Rows(i).Item("NumRooms"))
            grdWIRT.Item(i + 1, 6) = CStr(m_dtRT.Rows(i).Item("NumRooms"))
            grdWIRT.Item(i + 1, 10) = CBool(m_dtRT.Rows(i).Item("Assigned"))

            i = i + 1
        Loop

        grdWIRT.Rows.Count = (i + 1)

        ' set up the Roomtype combo
        For Each c In marrRoomType
            MyMap.Add(c.ID, Trim(c.Description))
        Next

        grdWIRT.Cols(2).DataMap = MyMap

        grdWIRT.Cols(2).TextAlign = TextAlignEnum.CenterCenter
        grdWIRT.Cols(3).TextAlign = TextAlignEnum.CenterCenter
    End Sub

    ''' <summary>
    ''' Disabling the overrides matches ValidGrid and pbOK_Click, which both ignore these combos
    ''' while defaults are on.
    ''' </summary>
    Private Sub chkDefault_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDefault.CheckedChanged
        If chkDefault.Checked = True Then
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
    ''' Toggles the selection. If every row is ticked, all rows are unticked; otherwise all rows are
    ''' ticked. For example, with 3 rows and 2 ticked, bSelAll becomes False and only the unticked
    ''' row is set. With an empty grid, nothing changes.
    ''' </summary>
    Private Sub btnSelectAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelectAll.Click
        Dim i As Integer
        Dim bSelAll As Boolean = True

        For i = 1 To grdWIRT.Rows.Count - 1

            If CBool(grdWIRT.GetData(i, 1)) = False Then
                bSelAll = False
                Exit For
            End If

        Next i

        For i = 1 To grdWIRT.Rows.Count - 1
            If CBool(grdWIRT.GetData(i, 1)) = bSelAll Then
                grdWIRT.SetData(i, 1, Not bSelAll)
            End If
        Next i
    End Sub


#End Region

    ''' <summary>
    ''' A new plan code brings back the per-season defaults and sets each override to the blank -1
    ''' entry. The ID is stored before SetupGrid, because SetupGrid loads rows for mintPlanCodeID.
    ''' </summary>
    Private Sub cboPlanCode_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPlanCode.SelectionChangeCommitted
        chkDefault.Checked = True
        cboCPWD.SelectedValue = -1
        cboCPWE.SelectedValue = -1
        cboGTWD.SelectedValue = -1
        cboGTWE.SelectedValue = -1
        mintPlanCodeID = CInt(cboPlanCode.SelectedValue)
        SetupGrid()
    End Sub
End Class
