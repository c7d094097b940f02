' A dialog that applies one plan code to a chosen set of room types. The caller sets PlanCodeID,
' and Mode once the controls exist, before the form loads. Load fills the lookup combos and then
' calls SetupGrid, which loads one grid row per room type for the current plan code. On OK,
' ValidGrid checks the input. In Populate mode each room type row then goes to InnPoints once for
' every active season, followed by CRS messages; in UnAssign mode each checked row is removed from
' the plan code. Option Compare Text makes string comparisons in this file, such as the checks
' against "", case-insensitive.
Option Compare Text

Imports BelroVan.Business, BelroVan.Data, BelroVan.Controls
Imports BelroVan.Shared.Services
Imports System.Windows.Forms
Imports C1.Win.C1FlexGrid

Partial Public Class frm_IPSetPCPop
#Region "Form Vars (Static)"

#End Region

#Region " Windows Form Designer generated code "


#End Region

#Region "Form Variables (Private)"

    ''' <summary>
    ''' Table returned by PCPopulateSelectGrid for the current plan code; SetupGrid replaces it on
    ''' every call and copies its rows into grdILRT.
    ''' </summary>
    Private m_dtRT As DataTable
    ''' <summary>
    ''' Rebuilt over m_dtRT on each SetupGrid call.
    ''' </summary>
    Private m_dv As DataView
    ''' <summary>
    ''' Room type list with a blank entry (ID 0) at index 0; SetupGrid turns it into the DataMap
    ''' that shows names in grid column 2.
    ''' </summary>
    Private marrRoomType As ArrayList
    ''' <summary>
    ''' Bound to cboPlanCode with no blank entry inserted, so the combo only offers real plan codes.
    ''' </summary>
    Private marrPlanCode As ArrayList
    ''' <summary>
    ''' The guarantee lists and cancel lists are built as separate objects, one per combo, because
    ''' two combos bound to one list in the same binding context would share a position and move
    ''' together. Each list starts with a blank entry whose ID is -1.
    ''' </summary>
    Private marrGTWD As ArrayList
    Private marrGTWE As ArrayList
    Private marrCPWD As ArrayList
    Private marrCPWE As ArrayList

    ''' <summary>
    ''' Read by Load to preselect cboPlanCode and by SetupGrid to load the grid; a committed plan
    ''' code change in the combo also updates it.
    ''' </summary>
    Private mintPlanCodeID As Integer
    ''' <summary>
    ''' Defaults to Populate, so a form shown without setting Mode populates.
    ''' </summary>
    Private mintMode As PopulateMode = PopulateMode.Populate

    Public Enum PopulateMode
        Populate = 0
        UnAssign = 1
    End Enum
#End Region

#Region "Form Properties (Public)"

    ''' <summary>
    ''' The setter only stores the value. Setting it after Load neither reselects the combo nor
    ''' rebuilds the grid.
    ''' </summary>
    Public Property PlanCodeID() As Integer
        Get
            Return mintPlanCodeID
        End Get
        Set(ByVal value As Integer)
            mintPlanCodeID = value
        End Set
    End Property

    ''' <summary>
    ''' The setter changes controls directly, so it must run after the designer controls exist. Grid
    ''' columns 7 to 9 follow Mode only when SetupGrid runs, so a later Mode change leaves them as
    ''' they were until the grid is rebuilt.
    ''' </summary>
    Public Property Mode() As PopulateMode
        Get
            Return mintMode
        End Get
        Set(ByVal value As PopulateMode)
            mintMode = value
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
            ' The suffix is added after the case text, giving for example "UnAssign InnPoints Plan
            ' Codes / RoomTypes".
            Me.GroupBox1.Text &= " InnPoints Plan Codes / RoomTypes"
        End Set
    End Property

#End Region

#Region "Form Constants"

#End Region

#Region "Form Events"

    Private Sub frm_IPSetPCPop_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The room type list must exist before SetupGrid runs, because SetupGrid builds the column
        ' 2 DataMap from it.
        marrRoomType = Utility.BuildComboArray("RoomTypeConfig", "RoomType", "RoomTypeID", "", "", "", "", True)
        marrRoomType.Insert(0, New ComboArray("", 0))
        marrPlanCode = Utility.BuildComboArray("IP_PlanCode", "PlanCode", "IP_PlanCodeID", "", "", "", "PlanCode", True)

        Me.cboPlanCode.DataSource = marrPlanCode
        Me.cboPlanCode.DisplayMember = "Description"
        Me.cboPlanCode.ValueMember = "ID"
        ' Selects by ID, so the plan code passed in through PlanCodeID is shown when the form
        ' opens.
        Me.cboPlanCode.SelectedValue = mintPlanCodeID

        ' Any exception while building or binding these lists is swallowed, leaving the combos
        ' unbound; Load still goes on to the grid.
        Try
            marrGTWD = Utility.BuildComboArray("IP_ConfirmationCode", "ConfCode", "IP_ConfirmationCodeID", "", "", "", "ConfCode", True)
            marrGTWD.Insert(0, New ComboArray("", -1))
            marrGTWE = Utility.BuildComboArray("IP_ConfirmationCode", "ConfCode", "IP_ConfirmationCodeID", "", "", "", "ConfCode", True)
            marrGTWE.Insert(0, New ComboArray("", -1))
            Me.cboGTWD.DataSource = marrGTWD
            Me.cboGTWD.DisplayMember = "Description"
            Me.cboGTWD.ValueMember = "ID"
            Me.cboGTWE.DataSource = marrGTWE
            Me.cboGTWE.DisplayMember = "Description"
            Me.cboGTWE.ValueMember = "ID"
        Catch
        End Try

        Try
            marrCPWD = Utility.BuildComboArray("IP_CXLCode", "CodeDesc", "IP_CXLCodeID", "", "", "", "ListOrderID", True)
            marrCPWD.Insert(0, New ComboArray("", -1))
            marrCPWE = Utility.BuildComboArray("IP_CXLCode", "CodeDesc", "IP_CXLCodeID", "", "", "", "ListOrderID", True)
            marrCPWE.Insert(0, New ComboArray("", -1))
            Me.cboCPWD.DataSource = marrCPWD
            Me.cboCPWD.DisplayMember = "Description"
            Me.cboCPWD.ValueMember = "ID"
            Me.cboCPWE.DataSource = marrCPWE
            Me.cboCPWE.DisplayMember = "Description"
            Me.cboCPWE.ValueMember = "ID"
        Catch
        End Try

        ' Setting Checked raises CheckedChanged only when the value actually changes; that handler
        ' disables the four override combos.
        Me.chkDefault.Checked = True

        SetupGrid()

    End Sub

    Private Sub pbOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.Click
        Dim dtSeason As DataTable
        Dim dr As DataRow
        Dim vRow As Integer
        Dim vDiscountCodeID As Object
        Dim vPlanCode As String
        Dim dtPlanCode As DataTable
        Dim intVMRoomTypeID As Integer = 0
        Dim strErrors As String
        Dim dtLocalDate As Date
        Dim dtFinalDate As Date
        Dim strMsg As String

        ' Any non-empty text stops the save, and the form stays open with all messages shown
        ' together.
        strErrors = ValidGrid()
        If strErrors <> "" Then
            MsgBox(strErrors)
            Exit Sub
        End If

        dtLocalDate = Utility.AccountingTimeStamp.Date
        ' The span holds MaxGDSDays days counting both ends; with MaxGDSDays 3 and accounting day
        ' D, the end date is D+2.
        dtFinalDate = dtLocalDate.AddDays(InnPoints.MaxGDSDays - 1)

        ' Every row of this season view drives one PCPopulateUpdate call per room type row; with
        ' no rows, nothing is saved and the form stays open.
        dtSeason = InnPoints.GetIPSeasonView(0)
        If Not dtSeason Is Nothing AndAlso dtSeason.Rows.Count > 0 Then

            ' Without a discount code above zero, the Else branch below reports an error and keeps
            ' the dialog open.
            vDiscountCodeID = InnPoints.GetDiscountCodeIDByPlanCodeID(CInt(Me.cboPlanCode.SelectedValue))

            If vDiscountCodeID > 0 Then

                vPlanCode = InnPoints.GetPlanCodeByPlanCodeID(CInt(Me.cboPlanCode.SelectedValue))

                ' CInt then CStr places the ID in the clause as a plain integer. If the lookup
                ' returns no rows, the row loop is skipped and the form still closes with OK.
                dtPlanCode = InnPoints.GetPlanCodes("Where IP_PlanCodeID = " & CStr(CInt(Me.cboPlanCode.SelectedValue)))

                If Not dtPlanCode Is Nothing AndAlso dtPlanCode.Rows.Count > 0 Then

                    ' Row 0 is the heading row, so data rows run from 1 to Count - 1. Each row
                    ' carries its own IDs, so a user sort of the grid does not change what is
                    ' saved.
                    For vRow = 1 To Me.grdILRT.Rows.Count - 1

                        ' Column 2 holds the VM room type ID itself; the DataMap only changes how
                        ' it is displayed.
                        intVMRoomTypeID = Me.grdILRT.GetData(vRow, 2)

                        ' Column 1 is the APPLY checkbox. In Populate mode, checked rows go to
                        ' PCPopulateUpdate with a final False and unchecked rows with a final
                        ' True; in UnAssign mode only checked rows are removed.
                        If CBool(Me.grdILRT.GetData(vRow, 1)) Then

                            Select Case Mode

                                Case PopulateMode.Populate
                                    For Each dr In dtSeason.Rows
                                        Try
                                            ' Season rows whose IP_SeasonID is zero or less are
                                            ' skipped.
                                            If CInt(dr("IP_SeasonID")) > 0 Then
                                                ' If evaluates only the branch chkDefault points to,
                                                ' so the season's code columns are read only when
                                                ' the defaults are used. A failing conversion lands
                                                ' in the Catch below.
                                                InnPoints.PCPopulateUpdate(CInt(Me.cboPlanCode.SelectedValue), vDiscountCodeID,
                                                                           dr("IP_SeasonID"), dr("VMSeasonID"), intVMRoomTypeID,
                                                                           CInt(Me.grdILRT.GetData(vRow, 6)),
                                                                           If(chkDefault.Checked, CInt(dr("WD_ConfirmCodeID")), CInt(Me.cboGTWD.SelectedValue)),
                                                                           If(chkDefault.Checked, CInt(dr("WE_ConfirmCodeID")), CInt(Me.cboGTWE.SelectedValue)),
                                                                           If(chkDefault.Checked, CInt(dr("WD_CXLCodeID")), CInt(Me.cboCPWD.SelectedValue)),
                                                                           If(chkDefault.Checked, CInt(dr("WE_CXLCodeID")), CInt(Me.cboCPWE.SelectedValue)),
                                                                           CDec(IIf(Me.grdILRT.GetDataDisplay(vRow, 7) <> "", CDec(Me.grdILRT.GetData(vRow, 7)), 0)),
                                                                           CInt(IIf(Me.grdILRT.GetDataDisplay(vRow, 8) <> "", CInt(Me.grdILRT.GetData(vRow, 8)), 0)),
                                                                           CDec(IIf(Me.grdILRT.GetDataDisplay(vRow, 9) <> "", CDec(Me.grdILRT.GetData(vRow, 9)), 0)),
                                                                           False)
                                            End If
                                        Catch ex As Exception
                                            ' An error is reported per season and the loop moves
                                            ' on, so one room type can raise several message boxes
                                            ' while the other seasons are still written.
                                            MsgBox("Update Error:" & vbCrLf & ex.Message)
                                        End Try
                                    Next

                                    'Inserting in our Database OR Changing / Updating our Logs done. Now send the update or changes to CRS
                                    If globals.LicenseKey.CRReservIT Then

                                        'Update CRS TTs Status
                                        If Not IsDBNull(dtPlanCode.Rows(0).Item("UpdateCRSStatus")) AndAlso CBool(dtPlanCode.Rows(0).Item("UpdateCRSStatus")) Then
                                            ' The "/" in these formats is escaped, so the dates
                                            ' sent to the CRS always use a slash whatever the
                                            ' machine's regional settings. Each message reads
                                            ' start~end~room type~plan code~, e.g. room type 12
                                            ' and plan code ABC give "<start>~<end>~12~ABC~".
                                            strMsg = Format(dtLocalDate.Date, "MM\/dd\/yy") & "~"
                                            strMsg &= Format(dtFinalDate.Date, "MM\/dd\/yy") & "~"
                                            strMsg &= CStr(intVMRoomTypeID) & "~" & vPlanCode & "~"
                                            ' Sent once for each checked room type, after all of
                                            ' its seasons are written, and only when the plan code
                                            ' row has UpdateCRSStatus set.
                                            globals.DeviceServer.sbSendIP(enFNCodesToIP.UpdateStatusAllFutureDays, strMsg)
                                        End If

                                        'Update CRS TTs Rates
                                        If Not IsDBNull(dtPlanCode.Rows(0).Item("UpdateCRSRates")) AndAlso CBool(dtPlanCode.Rows(0).Item("UpdateCRSRates")) Then
                                            ' Built like the status message, with a trailing "0~",
                                            ' and sent only when UpdateCRSRates is set.
                                            strMsg = Format(dtLocalDate.Date, "MM\/dd\/yy") & "~"
                                            strMsg &= Format(dtFinalDate.Date, "MM\/dd\/yy") & "~"
                                            strMsg &= CStr(intVMRoomTypeID) & "~" & vPlanCode & "~"
                                            strMsg &= "0~"          'Set to 0 just to force CRS to update the booking engine
                                            globals.DeviceServer.sbSendIP(enFNCodesToIP.UpdateRatesAllFutureDays, strMsg)
                                        End If
                                    End If

                                ' Passes column 0, which SetupGrid fills from IP_RoomTypeID,
                                ' together with the selected plan code.
                                Case PopulateMode.UnAssign
                                    'Unassign the RoomType from the PlanCode
                                    InnPoints.RemoveIPRoomTypeDependencies(Me.grdILRT.GetData(vRow, 0), CInt(Me.cboPlanCode.SelectedValue))

                            End Select
                        Else

                            ' Unchecked rows are still sent to PCPopulateUpdate in Populate mode,
                            ' with the final argument True.
                            For Each dr In dtSeason.Rows
                                Try
                                    Select Case Me.Mode
                                        Case PopulateMode.Populate
                                            If CInt(dr("IP_SeasonID")) > 0 Then
                                                InnPoints.PCPopulateUpdate(CInt(Me.cboPlanCode.SelectedValue), vDiscountCodeID,
                                                                           dr("IP_SeasonID"), dr("VMSeasonID"), intVMRoomTypeID,
                                                                           CInt(Me.grdILRT.GetData(vRow, 6)),
                                                                           If(chkDefault.Checked, CInt(dr("WD_ConfirmCodeID")), CInt(Me.cboGTWD.SelectedValue)),
                                                                           If(chkDefault.Checked, CInt(dr("WE_ConfirmCodeID")), CInt(Me.cboGTWE.SelectedValue)),
                                                                           If(chkDefault.Checked, CInt(dr("WD_CXLCodeID")), CInt(Me.cboCPWD.SelectedValue)),
                                                                           If(chkDefault.Checked, CInt(dr("WE_CXLCodeID")), CInt(Me.cboCPWE.SelectedValue)),
                                                                           CDec(IIf(Me.grdILRT.GetDataDisplay(vRow, 7) <> "", CDec(Me.grdILRT.GetData(vRow, 7)), 0)),
                                                                           CInt(IIf(Me.grdILRT.GetDataDisplay(vRow, 8) <> "", CInt(Me.grdILRT.GetData(vRow, 8)), 0)),
                                                                           CDec(IIf(Me.grdILRT.GetDataDisplay(vRow, 9) <> "", CDec(Me.grdILRT.GetData(vRow, 9)), 0)),
                                                                           True)
                                            End If
                                        ' In UnAssign mode unchecked rows are left untouched.
                                        Case PopulateMode.UnAssign
                                    End Select
                                Catch ex As Exception
                                    MsgBox("Update Error:" & vbCrLf & ex.Message)
                                End Try
                            Next
                        End If
                    Next

                    ' A single booking engine request follows all rows, with room type 0 in place
                    ' of a real one; plan code ABC gives "start~end~0~ABC~".
                    If Mode = PopulateMode.Populate AndAlso globals.LicenseKey.CRReservIT Then
                        'Update Availability on the CRS side
                        strMsg = Format(dtLocalDate.Date, "MM\/dd\/yy") & "~"
                        strMsg &= Format(dtFinalDate.Date, "MM\/dd\/yy") & "~"
                        strMsg &= "0~" & vPlanCode & "~"        '0 = Force Update All RoomTypes
                        globals.DeviceServer.sbSendIP(enFNCodesToIP.RequestUpdateOfBookingEngine, strMsg)
                    End If

                End If
            Else
                'VM with no GDS CODE chosen
                MsgBox("Error: Valid Travel Click Plancode to VM DiscountCode lookup not found")
                ' Leaving here without setting DialogResult keeps the dialog open so the user can
                ' pick another plan code.
                Exit Sub
            End If
        Else
            MsgBox("Error: Active Seasons not found!")
            Exit Sub
        End If
        ' Reached once validation passes and the season and discount code lookups succeed.
        Me.DialogResult = DialogResult.OK

        ' The caller can tell a save from a cancel by DialogResult, which is OK here and Cancel in
        ' pbCancel_Click.
        Me.Close()

    End Sub

    ''' <summary>
    ''' Returns an empty string when the input is valid, otherwise one line per problem. It does not
    ''' check Mode, so checked rows in UnAssign mode must also pass the allocation and rate checks.
    ''' </summary>
    Private Function ValidGrid() As String
        Dim vRow As Integer
        Dim strError As String = ""

        If chkDefault.Checked = False Then
            ' The blank entry in each combo has ID -1, so leaving any of the four blank fails this
            ' check when the defaults are not used.
            If cboGTWD.SelectedValue <= 0 _
                OrElse cboGTWE.SelectedValue <= 0 _
                    OrElse cboCPWD.SelectedValue <= 0 _
                        OrElse cboCPWE.SelectedValue <= 0 Then
                strError &= "All Default Guarantee Types and Cancel Codes not selected" & vbCrLf
            End If
        End If
        For vRow = 1 To Me.grdILRT.Rows.Count - 1
            If CBool(Me.grdILRT.GetData(vRow, 1)) Then
                ' OrElse stops at the first true test, so IsNumeric rejects text before CInt could
                ' throw on it. With 10 in # ROOMS, allocations of 0 or 12 are flagged and 1 to 10
                ' pass. SetupGrid fills the allocation with NumRooms, so a room type whose
                ' NumRooms is 0 fails while checked.
                If Me.grdILRT.GetDataDisplay(vRow, 6) = "" OrElse
                   IsNumeric(Me.grdILRT.GetData(vRow, 6)) = False OrElse CInt(Me.grdILRT.GetData(vRow, 6)) <= 0 OrElse
                   CInt(Me.grdILRT.GetData(vRow, 6)) > CInt(Me.grdILRT.GetData(vRow, 5)) Then
                    ' GetDataDisplay on column 2 gives the room type name from the DataMap rather
                    ' than its ID.
                    strError &= "RoomType: " & Me.grdILRT.GetDataDisplay(vRow, 2) & " - Invalid Allocation Quantity specified" & vbCrLf
                End If
                ' AndAlso binds tighter than OrElse, so the first test groups like the two in
                ' parentheses. A blank rate or guest cell is allowed and is sent as 0 by
                ' pbOK_Click; only negative numbers are flagged.
                If Me.grdILRT.GetDataDisplay(vRow, 7) <> "" AndAlso CDec(Me.grdILRT.GetDataDisplay(vRow, 7)) < 0 OrElse
                  (Me.grdILRT.GetDataDisplay(vRow, 8) <> "" AndAlso CDbl(Me.grdILRT.GetDataDisplay(vRow, 8)) < 0) OrElse
                  (Me.grdILRT.GetDataDisplay(vRow, 9) <> "" AndAlso CDbl(Me.grdILRT.GetDataDisplay(vRow, 9)) < 0) Then
                    strError &= "RoomType: " & Me.grdILRT.GetDataDisplay(vRow, 2) & " - Invalid Rate information" & vbCrLf
                End If
            End If
        Next

        ValidGrid = strError

    End Function

    Private Sub pbCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.Click

        Me.DialogResult = DialogResult.Cancel
        Me.Close()

    End Sub

    ''' <summary>
    ''' The four mouse handlers swap the button images: entering shows the _B image from frmSAM_pic
    ''' and leaving restores the _G image.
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

    ''' <summary>
    ''' Rebuilds grdILRT from scratch for mintPlanCodeID, so any edits in the grid are lost. It
    ''' reads marrRoomType and Mode, so Load must build the room type list first.
    ''' </summary>
    Private Sub SetupGrid()
        Dim i As Integer
        Dim dataMap As New Collections.Specialized.ListDictionary

        Me.grdILRT.Clear()
        Me.grdILRT.Rows.Count = 1

        m_dtRT = InnPoints.PCPopulateSelectGrid(mintPlanCodeID)

        m_dv = New DataView(m_dtRT)

        ' Eleven columns: 0 holds the hidden IP_RoomTypeID, 1 is APPLY, 2 to 5 are read-only room
        ' data, 6 to 9 are user input and 10 is the read-only assigned flag.
        Me.grdILRT.Cols.Count = 11
        Me.grdILRT.Rows.Count = m_dtRT.Rows.Count + 1
        Me.grdILRT.Cols(0).AllowEditing = False                         'IP_PlanCodeRoomtTypeID (hidden)
        Me.grdILRT.Cols(0).Visible = False                              'IP_PlanCodeRoomtTypeID (hidden)
        Me.grdILRT.Cols(1).AllowEditing = True                         'Apply
        Me.grdILRT.Cols(1).Visible = True                               'Apply
        Me.grdILRT.Cols(2).AllowEditing = False                         'VM RoomtTypeID
        Me.grdILRT.Cols(3).AllowEditing = False                         'InnPoints RoomType Code
        Me.grdILRT.Cols(4).AllowEditing = False                         'InnPoints Roomtype Qualifier
        Me.grdILRT.Cols(5).AllowEditing = False                         'Num Rooms
        Me.grdILRT.Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
        Me.grdILRT.Cols(2).TextAlignFixed = TextAlignEnum.CenterCenter
        Me.grdILRT.Cols(3).TextAlignFixed = TextAlignEnum.CenterCenter
        Me.grdILRT.Cols(4).TextAlignFixed = TextAlignEnum.CenterCenter
        Me.grdILRT.Cols(1).TextAlign = TextAlignEnum.LeftCenter
        Me.grdILRT.Cols(2).TextAlign = TextAlignEnum.CenterCenter
        Me.grdILRT.Cols(3).TextAlign = TextAlignEnum.CenterCenter
        Me.grdILRT.Cols(4).TextAlign = TextAlignEnum.LeftCenter

        Me.grdILRT.Cols(1).Width = 50
        Me.grdILRT.Cols(2).Width = 65
        Me.grdILRT.Cols(3).Width = 75
        Me.grdILRT.Cols(4).Width = 85
        Me.grdILRT.Cols(5).Width = 70
        Me.grdILRT.Cols(6).Width = 80
        Me.grdILRT.Cols(7).Width = 80
        Me.grdILRT.Cols(8).Width = 100
        Me.grdILRT.Cols(9).Width = 100

        'Add in Column Headings

        Me.grdILRT.SetData(0, 1, "APPLY")                'Apply
        Me.grdILRT.SetData(0, 2, "VM RT")               'VM RoomtTypeID
        Me.grdILRT.SetData(0, 3, "IP RT")               'InnPoints RoomType Code
        Me.grdILRT.SetData(0, 4, "AMENITY")             'InnPoints Roomtype Qualifier
        Me.grdILRT.SetData(0, 5, "# ROOMS")             'Num Rooms
        Me.grdILRT.SetData(0, 6, "# ALLOC")             'Num of ROom to allot to InnPoints
        Me.grdILRT.SetData(0, 7, "RATE")         'Room Rate
        Me.grdILRT.SetData(0, 8, "# OF GUESTS")         'This is what the global settings for the planCode is
        Me.grdILRT.SetData(0, 9, "ADDL GUESTS")          'This is what the global settings for the planCode is
        ' The rate and guest columns appear only in Populate mode, the only mode in which
        ' pbOK_Click reads them.
        Me.grdILRT.Cols(7).Visible = (Me.Mode = PopulateMode.Populate)
        Me.grdILRT.Cols(8).Visible = (Me.Mode = PopulateMode.Populate)
        Me.grdILRT.Cols(9).Visible = (Me.Mode = PopulateMode.Populate)
        Me.grdILRT.Cols(10).AllowEditing = False
        Me.grdILRT.Cols(10).Width = 50
        Me.grdILRT.SetData(0, 10, "ASGND")

        PaintGrid(Me.grdILRT, 0, 1, 0, Me.grdILRT.Cols.Count - 1, -1, -1, -1, -1)

        ' Single-column sorting can reorder rows safely for saving, since every row keeps its own
        ' IDs in columns 0 and 2.
        Me.grdILRT.AllowSorting = AllowSortingEnum.SingleColumn
        Me.grdILRT.ShowSortPosition = ShowSortPositionEnum.FlatNoImages

        i = 0                  'Starting Row

        ' Typing the columns lets the grid show Boolean columns as checkboxes and edit numeric
        ' columns as numbers.
        Me.grdILRT.Cols(0).DataType = GetType(System.Int32)        'Plan Code ID
        Me.grdILRT.Cols(1).DataType = GetType(System.Boolean)      'Apply
        Me.grdILRT.Cols(2).DataType = GetType(System.Int32)        'VM Room Type ID
        Me.grdILRT.Cols(3).DataType = GetType(System.String)       'IP RoomType Code
        Me.grdILRT.Cols(4).DataType = GetType(System.String)       'IP RoomType Qualifier
        Me.grdILRT.Cols(5).DataType = GetType(System.Int32)        'Num Rooms
        Me.grdILRT.Cols(6).DataType = GetType(System.Int32)        'Num of ROom to allot to InnPoints
        Me.grdILRT.Cols(7).DataType = GetType(System.Decimal)      'Room Rate
        Me.grdILRT.Cols(8).DataType = GetType(System.Int32)        '# of Guests
        Me.grdILRT.Cols(9).DataType = GetType(System.Decimal)      'Additional Guests
        Me.grdILRT.Cols(10).DataType = GetType(System.Boolean)     'Am I Assigned to this PlanCode ID
        While i < m_dtRT.Rows.Count

            Me.grdILRT.Rows.Add()

            ' Table row i goes to grid row i + 1, below the heading row. Columns 7 to 9 are left
            ' empty, so they are saved as 0 unless the user fills them in.
            Me.grdILRT.Item(i + 1, 0) = CInt(m_dtRT.Rows(i).Item("IP_RoomTypeID"))         'Plan Code ID
            Me.grdILRT.Item(i + 1, 1) = CBool(m_dtRT.Rows(i).Item("Selected"))             'Apply
            Me.grdILRT.Item(i + 1, 2) = CInt(m_dtRT.Rows(i).Item("VM_RoomTypeID"))         'VM Room Type ID
            Me.grdILRT.Item(i + 1, 3) = CStr(m_dtRT.Rows(i).Item("IP_RoomType"))           'IP RoomType Code
            Me.grdILRT.Item(i + 1, 4) = CStr(m_dtRT.Rows(i).Item("RoomQualifier"))         'IP RoomType Qualifier
            Me.grdILRT.Item(i + 1, 5) = CStr(m_dtRT.Rows(i).Item("NumRooms"))              'Num Rooms
            ' The allocation starts equal to NumRooms, so by default every room of the type is
            ' allocated.
            Me.grdILRT.Item(i + 1, 6) = CStr(m_dtRT.Rows(i).Item("NumRooms"))              'Num of Rooms to Allocate to InnPoints
            Me.grdILRT.Item(i + 1, 10) = CBool(m_dtRT.Rows(i).Item("Assigned"))            'Am I Assigned to this PlanCode ID

            i = i + 1
        End While

        ' Rows.Count was set to n + 1 and the loop then added n more rows; this trims them back.
        ' With 3 table rows the count goes 4, then 7, then back to 4, keeping rows 1 to 3 filled.
        Me.grdILRT.Rows.Count = i + 1

        Dim objRT As ComboArray
        ' ListDictionary.Add throws on a duplicate key, so each room type ID must appear once; the
        ' blank entry maps ID 0 to an empty name.
        For Each objRT In marrRoomType
            dataMap.Add(objRT.ID, Trim(objRT.Description))
        Next

        ' The map changes only what column 2 displays; GetData still returns the ID that
        ' pbOK_Click sends.
        Me.grdILRT.Cols(2).DataMap = dataMap
        Me.grdILRT.Cols(2).TextAlign = TextAlignEnum.CenterCenter
        Me.grdILRT.Cols(3).TextAlign = TextAlignEnum.CenterCenter

    End Sub

    ''' <summary>
    ''' While the defaults are used, the four override combos are disabled and their values are
    ''' ignored by both ValidGrid and pbOK_Click.
    ''' </summary>
    Private Sub chkDefault_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkDefault.CheckedChanged
        If chkDefault.Checked Then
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
    ''' Toggles in one direction: if every row is checked, all are unchecked; otherwise all are
    ''' checked. With 3 rows and 2 checked, all three end up checked. An empty grid leaves nothing
    ''' to change.
    ''' </summary>
    Private Sub btnSelectAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSelectAll.Click
        Dim i As Integer
        Dim blnSetAllToTrue As Boolean = True

        'Check to see if all the grid rows Select have a value of TRUE
        For i = 1 To Me.grdILRT.Rows.Count - 1
            If CBool(Me.grdILRT.GetData(i, 1)) = False Then
                blnSetAllToTrue = False
                Exit For
            End If
        Next i

        'Loop thru each row
        'If the current ROW's SELECT value does not match SetToTrue, then flip it
        For i = 1 To Me.grdILRT.Rows.Count - 1
            ' Only cells that differ from the target are written.
            If CBool(Me.grdILRT.GetData(i, 1)) <> Not (blnSetAllToTrue) Then
                Me.grdILRT.SetData(i, 1, Not (blnSetAllToTrue))
            End If
        Next i
    End Sub

    ''' <summary>
    ''' SelectionChangeCommitted fires only on a user choice, not on the SelectedValue set in Load.
    ''' The handler resets the overrides to their blank -1 entries and turns the defaults back on
    ''' before it rebuilds the grid for the new plan code.
    ''' </summary>
    Private Sub cboPlanCode_SelectionChangeCommitted(ByVal sender As Object, ByVal e As EventArgs) Handles cboPlanCode.SelectionChangeCommitted
        Me.chkDefault.Checked = True
        Me.cboCPWD.SelectedValue = -1
        Me.cboCPWE.SelectedValue = -1
        Me.cboGTWD.SelectedValue = -1
        Me.cboGTWE.SelectedValue = -1
        mintPlanCodeID = CInt(Me.cboPlanCode.SelectedValue)
        Me.SetupGrid()
    End Sub

#End Region

End Class
