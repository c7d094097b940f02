' Handles the ID-scan button: reads a guest's identity document, matches it to guest history, and
' copies the scanned name, address, ID number and birth date onto the reservation form. When
' mblnIDScanner is False, text from the frmScanDL dialog is parsed by DLScanner. Otherwise clsSLib
' scans a page to a temporary image, clsIdData reads it, and face and signature images are
' extracted. Both paths then run the same steps in order: look up history, apply the group and
' sub-folio guards before switching guest, offer to overwrite differing fields, store the
' encrypted ID, and log a name change.
Option Compare Text
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports NetScanW
Imports BelroVan.Controls
Imports BelroVan.Business

Partial Public Class frmFroRes
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The wait cursor set below is put back only at PROC_EXIT, which every GoTo reaches. Paths
    ''' ending in Exit Sub return without passing that label.
    ''' </summary>
    Private Sub btnScanID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnScanID.Click

        ' dt is assigned only when ID, state, last name and first name are all non-empty.
        ' Otherwise it stays Nothing, and the Nothing check sends control to the no-match branch.
        Dim dt As DataTable
        ' sCountry is filled only from the region dialog in the scanner path. In the text path it
        ' is never assigned, so neither country case matches and cboCountry is left unchanged.
        Dim sCountry As String

        ' Option Compare Text at the top of the file makes every string comparison here, including
        ' the field checks and the country Select Case, ignore letter case.
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        'Scan and Load driver info. 
        If Not (mblnIDScanner) Then
            ' The parsed text is used only when the dialog returns OK. Any exception from Scan
            ' through the mod-log save is caught below and shown as one failure message.
            Using frmScanDL As New frmScanDL
                If frmScanDL.ShowDialog = Windows.Forms.DialogResult.OK Then
                    Try
                        DLScanner.Scan(frmScanDL.scanString)

                        ' A blank Id means nothing usable was parsed, so the whole update is
                        ' skipped without a message.
                        If Not String.IsNullOrWhiteSpace(DLScanner.Id) Then

                            ' Each field is cut with VB.Left to a fixed maximum: 15 characters for
                            ' the first name, 20 for the last name and 30 for each address line.
                            ' Shorter values pass through whole.
                            Dim sFName As String = VB.Left(DLScanner.NameFirst, 15)
                            Dim sLName As String = VB.Left(DLScanner.NameLast, 20)
                            Dim sAddr1 As String = VB.Left(DLScanner.Address, 30)
                            Dim sAddr2 As String = VB.Left(DLScanner.Address2, 30)
                            Dim sCity As String = VB.Left(DLScanner.City, 50)
                            Dim sState As String = VB.Left(DLScanner.State, 5)
                            ' Dashes and spaces are removed before the 9-character cut. For
                            ' example, "12345-6789" becomes "123456789" and "A1B 2C3" becomes
                            ' "A1B2C3".
                            Dim sZip As String = VB.Left(Replace(Replace(DLScanner.Zip, "-", ""), " ", ""), 9)
                            ' This scanned ID number, up to 24 characters, is used for the lookup
                            ' and is later stored encrypted in mstrDriverLicense.
                            Dim sSSN As String = VB.Left(DLScanner.Id, 24)
                            ' The date is turned into long-date text here, and IsDate and CDate
                            ' further down parse it back before it is written to txtBirthDate.
                            Dim sBirthDay As String = DLScanner.DateOfBirth.ToLongDateString
                            ' In this path the licence state used for lookup and storage is simply
                            ' the address state from the parsed text.
                            Dim sNewDriverLicenseState As String = sState
                            Dim sCurrentName As String = ""

                            ' The current guest name is captured before any history is loaded, so
                            ' the mod-log check at the end can compare before and after.
                            ' Concatenating "" turns a DBNull name into an empty string.
                            If mbNewRes = False AndAlso mdsFroRes.Tables("GuestHistory").Rows.Count > 0 Then
                                sCurrentName = Trim(mdsFroRes.Tables("GuestHistory").Rows(0).Item("FirstName") & "") & " " & Trim(mdsFroRes.Tables("GuestHistory").Rows(0).Item("LastName") & "")
                            End If

                            '--------------------------------------------------------------------------------
                            '11/08/2005   Pass sNewDriverLicenseState in below function as state
                            '--------------------------------------------------------------------------------
                            If Len(sSSN) > 0 AndAlso Len(sNewDriverLicenseState) > 0 AndAlso Len(sLName) > 0 AndAlso Len(sFName) > 0 Then
                                ' The lookup needs all four values. Only the first row of the
                                ' result is used below, even if several rows match.
                                dt = Reservation.GetGuestHistoryByDL(sSSN, sNewDriverLicenseState, sLName, sFName)
                            End If

                            If Not (dt Is Nothing) AndAlso dt.Rows.Count > 0 Then
                                'If New Res then load GuestHistory info
                                If gGuestHistoryID = 0 Then   ' new res
                                    ' With no guest history attached yet (ID 0), the matched
                                    ' record is adopted without asking. It is then loaded into the
                                    ' form, and the history tab is enabled through the raised
                                    ' ResTabEventArgs.
                                    gGuestHistoryID = dt.Rows(0).Item("GuestHistoryID")
                                    LoadGuestHistoryInfo()

                                    Dim arg As New ResTabEventArgs
                                    arg.EnableHistoryTab = True
                                    UpdateResTabRaiseEvent(arg)

                                ElseIf Not (mdsFroRes.Tables("GuestHistory") Is Nothing) AndAlso mdsFroRes.Tables("GuestHistory").Rows.Count > 0 Then
                                    ' A switch is considered only when the match differs from the
                                    ' history already on the reservation. A match with the same ID
                                    ' skips this block and goes straight to the field comparison.
                                    If CInt(dt.Rows(0).Item("GuestHistoryID")) <> CInt(mdsFroRes.Tables("GuestHistory").Rows(0).Item("GuestHistoryID")) Then

                                        ' First guard: in a group reservation whose
                                        ' GroupAllocation GuaranteeType is not 2, sub-folio types
                                        ' 1 and 2 block the switch, and the handler ends before
                                        ' any field changes.
                                        If mdsFroRes.Tables("ReservationSubFolio").Rows.Count > 0 AndAlso
                                            Not IsDBNull(mdsFroRes.Tables("Reservation").Rows(0).Item("GroupID")) AndAlso
                                            CInt(mdsFroGro.Tables("GroupAllocation").Rows(0).Item("GuaranteeType")) <> 2 Then
                                            '11/08/2005 - If the GuaranteeType is not 2 (in Groups), then don't do anything
                                            If CInt(mdsFroRes.Tables("ReservationSubFolio").Rows(0).Item("SubFolioTypeID")) = 1 OrElse CInt(mdsFroRes.Tables("ReservationSubFolio").Rows(0).Item("SubFolioTypeID")) = 2 Then
                                                'For Payin group and personal folios
                                                MsgBox(m_sMsg_0x5ce8eeba_Groups_Guarantee_Type_is_payin, MsgBoxStyle.OkOnly)
                                                Exit Sub
                                            End If
                                        End If

                                        ' Second guard: sub-folio types 3 and 4 block the switch
                                        ' for any reservation, each with its own message. Only the
                                        ' first ReservationSubFolio row is checked.
                                        If mdsFroRes.Tables("ReservationSubFolio").Rows.Count > 0 AndAlso (CInt(mdsFroRes.Tables("ReservationSubFolio").Rows(0).Item("SubFolioTypeID")) = 4 OrElse CInt(mdsFroRes.Tables("ReservationSubFolio").Rows(0).Item("SubFolioTypeID")) = 3) Then

                                            Select Case CInt(mdsFroRes.Tables("ReservationSubFolio").Rows(0).Item("SubFolioTypeID"))
                                                Case 3
                                                    MsgBox(m_sMsg_0xa738df98_Cannot_change_Guest_History_inf, MsgBoxStyle.OkOnly)
                                                Case 4
                                                    MsgBox(m_sMsg_0xc297a9f6_Cannot_change_Guest_History_inf, MsgBoxStyle.OkOnly)
                                            End Select

                                            Exit Sub
                                        End If

                                        ' Once both guards pass, the user decides. Answering No
                                        ' ends the handler before any form field, stored ID or log
                                        ' entry changes.
                                        If MsgBox(m_sMsg_0xb1bff3da_ID_Scanned_does_NOT_match_curre, MsgBoxStyle.YesNo, m_sMsg_0x17446c3c_Change_Guest) = MsgBoxResult.Yes Then
                                            gGuestHistoryID = dt.Rows(0).Item("GuestHistoryID")
                                            LoadGuestHistoryInfo()

                                            Dim arg As New ResTabEventArgs
                                            arg.EnableHistoryTab = True
                                            UpdateResTabRaiseEvent(arg)

                                        Else
                                            Exit Sub

                                        End If

                                    End If
                                End If
                            Else
                                ' No history matched. The scanned name is placed on the form
                                ' before GuestValidation runs, and GuestValidation(False) is
                                ' called only when both names are non-empty.
                                txtFName.Text = sFName
                                txtLName.Text = sLName

                                'Create a Guest History record with just Firstname, LastName,...
                                If Len(sFName) > 0 AndAlso Len(sLName) > 0 Then
                                    GuestValidation(False)
                                End If

                            End If

                            ' This flag decides whether scanned fields overwrite the form. It
                            ' starts True, so a new guest always takes the scanned data without a
                            ' prompt.
                            Dim bUpdateGuestHistory As Boolean = True
                            If bNewGuest = False Then

                                ' Any difference in first name, last name or first address line
                                ' prompts the user. So does a stored non-empty licence state or
                                ' number that differs from the scan; empty stored values are not
                                ' compared. The stored number is decrypted only for this
                                ' comparison.
                                If txtFName.Text <> sFName OrElse
                                    txtLName.Text <> sLName OrElse
                                    txtAddr1.Text <> sAddr1 OrElse
                                    (mstrDriverLicenseState <> "" AndAlso mstrDriverLicenseState <> sNewDriverLicenseState) OrElse
                                    (mstrDriverLicense <> "" AndAlso Business.Crypto2011.DecryptData(mstrDriverLicense) <> sSSN) Then

                                    'Do you want to update existing info in Res with ID found above? 
                                    If MsgBox(m_sMsg_Info_on_ID_is_different_Update_Guest_History_from_ID, MsgBoxStyle.YesNo, m_sMsg_Replace_Guest_Info) = MsgBoxResult.No Then
                                        bUpdateGuestHistory = False
                                    End If

                                End If

                            End If

                            'If NewGuest then replace current info on form with ID found above.
                            If bUpdateGuestHistory = True Then

                                ' Only names, address lines, city, state and zip are overwritten.
                                ' The country is set to 1 or 31 only for the USA and Canada region
                                ' texts; any other region leaves it unchanged.
                                txtFName.Text = sFName
                                txtLName.Text = sLName
                                txtAddr1.Text = sAddr1
                                txtAddr2.Text = sAddr2
                                txtCity.Text = sCity
                                txtState.Text = sState
                                txtZip.Text = sZip

                                Select Case UCase(sCountry)
                                    Case "USA"
                                        cboCountry.SelectedValue = 1
                                    Case "CANADA"
                                        cboCountry.SelectedValue = 31
                                End Select

                            End If

                            ' These run whether or not the overwrite was allowed. Whenever a scan
                            ' reaches this point, the encrypted ID and the first two characters of
                            ' the state replace the stored ones; "ONT" is stored as "ON".
                            mstrDriverLicense = Business.Crypto2011.EncryptData(sSSN)
                            mstrDriverLicenseState = VB.Left(sNewDriverLicenseState, 2)

                            ' The birth date is also written regardless of the user's answer. Text
                            ' that does not parse as a date leaves the field unchanged.
                            If IsDate(sBirthDay) Then
                                txtBirthDate.Text = CDate(sBirthDay).ToLongDateString
                            End If

                            '----------------------------------------------------------------------------
                            '06/15/2006  Record Name Change called here
                            '            To fix test case 706-016 where we are using mdsFroRes 
                            '            ModLog name before and after Scan
                            '----------------------------------------------------------------------------
                            If mbNewRes = False AndAlso (sCurrentName <> "" AndAlso sCurrentName <> Trim(txtFName.Text) & " " & Trim(txtLName.Text)) Then

                                ' A change is logged only for an existing reservation that already
                                ' had a name. For example, "Ann Lee" becoming "Anna Lee" adds one
                                ' detail row holding both names, and ResModLog is saved at once. A
                                ' difference only in letter case counts as no change.
                                AddNewModDetailRow_GuestName(sCurrentName, Trim(txtFName.Text) & " " & Trim(txtLName.Text))

                                '10/06/2005 - uncommented this line to update the table with the new name
                                'Save data in Form to ModLog table
                                Reservation.UpdateModLog(mdsFroRes.Tables("ResModLog"))
                            End If

                        End If

                    Catch ex As Exception
                        ' Form fields set before the failure are not rolled back.
                        MsgBox("Scan Failed!")
                    End Try
                End If
            End Using

        Else
            ' Scanner path: the page image goes to this relative file, clsIdData reads it, and it
            ' is deleted only after face and signature extraction at the end.
            Const sFileName As String = ".\ID_Scan.jpg"

            ' An unsupported scanner ends the handler through PROC_EXIT, so the cursor is
            ' restored.
            If (clsSLib.IsScannerValid = ISLibEx_RetVals.ISLibEx_NOT_SUPPORTED) Then
                'Scanner not found, please check if scanner is connected
                MsgBox(m_sMsg_The_scanner_is_not_found_Please_verify_that_the_scanner_is_connected)
                GoTo PROC_EXIT
            End If

            ' Calibration runs only if the scanner needs it and the user clicks OK. Cancelling
            ' that prompt falls to the Else branch and scans without calibrating. After
            ' calibrating, the handler ends without scanning, so a second click is needed to scan.
            If (clsSLib.IsNeedCalibration()) AndAlso (MsgBox(m_sMsg_Scanner_needs_calibration_Continue, MsgBoxStyle.OkCancel, m_sMsg_Calibrate_Scanner) = MsgBoxResult.Ok) Then ' "Scanner needs calibration. Please load the scanner with the calibration paper provided and click OK to continue..."
                ' The load-paper prompt repeats until PaperInTray returns 1, and Cancel ends the
                ' handler.
                While (clsSLib.PaperInTray() <> 1) ' PAPER_IN_TRAY
                    If (MsgBox(m_sMsg_Please_load_scanner_with_Calibration_Paper, MsgBoxStyle.OkCancel, m_sMsg_Calibrate_Scanner) = MsgBoxResult.Cancel) Then
                        Exit Sub
                    End If
                End While
                clsSLib.CalibrateScanner()
                ' The calibration result is read from LastErrorStatus after the call, and any
                ' status other than OK is shown as its number.
                If (clsSLib.LastErrorStatus() = ISLibEx_RetVals.ISLibEx_OK) Then
                    MsgBox(m_sMsg_Scanner_Calibrated_Successfully)
                Else
                    MsgBox(m_sMsg_Scanner_Calibration_Error + ": " + CStr(clsSLib.LastErrorStatus))
                End If
            Else
                ' These settings are applied before every scan: 300 resolution and colour scheme
                ' 4, with -1 passed for both height and width.
                clsSLib.Resolution = 300
                clsSLib.ScannerColorScheme = 4 'ISLibEx_CLRS_COLOR
                clsSLib.ScanHeight = -1
                clsSLib.ScanWidth = -1
                ' The form is repainted so the wait cursor and any closed dialogs are cleared
                ' before scanning starts.
                System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                Me.Refresh()
                ' The region dialog is shown repeatedly until it returns OK. If its bExit flag is
                ' set, the handler ends instead.
                Using dlg As New frmScanSelectRegion
                    dlg.iCountryID = mintPropertyCountry
                    dlg.sTxt = m_sMsg_Please_load_scanner_with_ID_Document_Top_first_Face_down
                    While (dlg.ShowDialog() <> DialogResult.OK)
                        If (dlg.bExit) Then
                            Exit Sub
                        End If
                    End While
                    ' The chosen region index is passed to clsIDDataEx.RegionSet, and the region's
                    ' text becomes sCountry, which later drives the country selection.
                    clsIDDataEx.RegionSet(dlg.cboScanRegion.SelectedIndex)
                    sCountry = dlg.cboScanRegion.SelectedItem
                    ' ScanToFile reports its outcome only through LastErrorStatus, which is read
                    ' once on the next line.
                    clsSLib.ScanToFile(sFileName)

                    Dim iLastErr As Integer = clsSLib.LastErrorStatus

                    ' Only ISLibEx_OK continues. Each listed failure shows its message, and any
                    ' unlisted status exits silently; both go through PROC_EXIT.
                    Select Case iLastErr

                        Case ISLibEx_RetVals.ISLibEx_OK
                        Case ISLibEx_RetVals.ISLibEx_LIC_EXPIRED
                            MsgBox(m_sMsg_ERROR_License_expired)
                            GoTo PROC_EXIT
                        Case ISLibEx_RetVals.ISLibEx_LIC_WRONG
                            MsgBox(m_sMsg_ERROR_License_does_not_match_this_type_of_library)
                            GoTo PROC_EXIT
                        Case ISLibEx_RetVals.ISLibEx_ERROR
                            MsgBox(m_sMsg_ERROR_General_failure)
                            GoTo PROC_EXIT
                        Case ISLibEx_RetVals.ISLibEx_CANCELED
                            MsgBox(m_sMsg_ERROR_Scan_canceled_by_the_user)
                            GoTo PROC_EXIT
                        Case ISLibEx_RetVals.ISLibEx_NO_SCANNER
                            MsgBox(m_sMsg_ERROR_Scanner_not_found)
                            GoTo PROC_EXIT
                        Case ISLibEx_RetVals.ISLibEx_IO_ERROR
                            MsgBox(m_sMsg_ERROR_Hardware_failure)
                            GoTo PROC_EXIT
                        Case ISLibEx_RetVals.ISLibEx_NO_FEED
                            MsgBox(m_sMsg_ERROR_Paper_feed_problem)
                            GoTo PROC_EXIT
                        Case ISLibEx_RetVals.ISLibEx_ABORT
                            MsgBox(m_sMsg_ERROR_Scanner_aborted)
                            GoTo PROC_EXIT
                        Case ISLibEx_RetVals.ISLibEx_NOT_PAPER_IN_TRAY
                            MsgBox(m_sMsg_ERROR_No_paper_found)
                            GoTo PROC_EXIT
                        Case ISLibEx_RetVals.ISLibEx_PAPER_JAMMED
                            MsgBox(m_sMsg_ERROR_Paper_Jammed)
                            GoTo PROC_EXIT
                        Case ISLibEx_RetVals.ISLibEx_IO_ERROR_PORT
                            MsgBox(m_sMsg_0x3b038cfb_ERROR_Hardware_IO_failure)
                            GoTo PROC_EXIT
                        Case ISLibEx_RetVals.ISLibEx_PORT_IN_USE
                            MsgBox(m_sMsg_0x8ca838bd_ERROR_Printer_port_already_use)
                            GoTo PROC_EXIT
                        Case ISLibEx_RetVals.ISLibEx_MEMORY
                            MsgBox(m_sMsg_0x5eff995a_ERROR_Out_of_memory)
                            GoTo PROC_EXIT
                        Case ISLibEx_RetVals.ISLibEx_NOT_SUPPORTED
                            MsgBox(m_sMsg_0xfe2262d4_ERROR_Scanner_type_is_not_supp)
                            GoTo PROC_EXIT
                        Case Else
                            GoTo PROC_EXIT
                    End Select

                    ' These hold the fields read from clsIdData. They are filled only in the Case
                    ' Else branch of the ProcState check below.
                    Dim rc As Long
                    Dim stsMess As String
                    Dim State As Integer
                    Dim FN As String 'first name
                    Dim LN As String 'last name
                    Dim Address1 As String
                    Dim Address2 As String
                    Dim City As String
                    Dim StateID As String
                    Dim Zip As String
                    Dim Num As String
                    Dim birthdate As String
                    ' dateInfo is added to the detection messages that are followed by a second
                    ' scan attempt.
                    Dim dateInfo As String = " - " & m_sMsg_0x7cbadc13_Will_retry_using_the_current_st

                    ' Whatever State holds after this call is replaced on the next line by
                    ' AutoDetectState.
                    rc = clsIdData.ProcState("", State)
                    'get the state id
                    State = clsIdData.AutoDetectState("")

                    ' Three codes show a message, while -15 and -2 are silent. Every other value
                    ' goes to Id2State, including negatives not listed here.
                    Select Case State
                        Case -16
                            MsgBox(m_sMsg_0x102eb1ef_ERROR_USA_template_database_fi)
                        Case -132
                            MsgBox(m_sMsg_0x91ece965_ERROR_No_image_found_in_the_sc + dateInfo)
                        Case -21
                            MsgBox(m_sMsg_0x216229bb_ERROR_Invalid_license + dateInfo)

                        Case -15, -2
                        Case Else
                            rc = clsIdData.Id2State(State, stsMess)
                    End Select

                    ' Any negative State triggers exactly one retry. The same dialog is reused
                    ' with a failure prompt, the page is rescanned into the same file, and
                    ' detection runs again.
                    If (State < 0) Then
                        With dlg
                            .iCountryID = mintPropertyCountry
                            .sTxt = m_sMsg_0x407af61d_Scan_Failed + ControlChars.NewLine + m_sMsg_0xb588660a_Please_load_scanner_with_ID_Doc
                            While (.ShowDialog <> DialogResult.OK)

                                If (.bExit) Then
                                    Exit Sub
                                End If
                            End While
                        End With
                        ' The region can be changed for the retry, so both RegionSet and sCountry
                        ' are updated again.
                        clsIDDataEx.RegionSet(dlg.cboScanRegion.SelectedIndex)
                        sCountry = dlg.cboScanRegion.SelectedItem

                        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                        Me.Refresh()
                        clsSLib.ScanToFile(sFileName)
                        State = clsIdData.AutoDetectState("")
                        ' If detection still fails and txtState already has text, State2Id maps
                        ' that text to a state ID instead.
                        If (State < 0 AndAlso Len(Me.txtState.Text) > 0) Then
                            State = clsIdData.State2Id(Me.txtState.Text)
                        End If
                    End If
                    ' ProcState now runs with the final State, and its return code decides the
                    ' outcome. The four listed codes exit through PROC_EXIT; anything else goes on
                    ' to read the data.
                    rc = clsIdData.ProcState("", State)
                    Select Case rc
                        Case -20
                            MsgBox(m_sMsg_0xc04b7793_ERROR_License_expired)
                            GoTo PROC_EXIT
                        Case -21
                            MsgBox(m_sMsg_0x797354fa_ERROR_License_does_not_match_t)
                            GoTo PROC_EXIT
                        Case -1
                            MsgBox(m_sMsg_0x18e5210b_ERROR_Scanner_is_not_connected)
                            GoTo PROC_EXIT
                        Case -2
                            MsgBox(m_sMsg_0x4c984c97_ERROR_State_type_is_not_suppor)
                            GoTo PROC_EXIT
                        Case Else
                            ' RefreshData loads the processed fields. They are then cut to the
                            ' same maximum lengths as in the text path.
                            rc = clsIdData.RefreshData()

                            FN = VB.Left(clsIdData.NameFirst, 15)
                            LN = VB.Left(clsIdData.NameLast, 20)
                            Address1 = VB.Left(clsIdData.Address, 30)
                            Address2 = VB.Left(clsIdData.Address2, 30)
                            City = VB.Left(clsIdData.City, 50)
                            StateID = VB.Left(clsIdData.State, 5)
                            ' This uses the same zip normalisation as the text path: "12345-6789"
                            ' becomes "123456789".
                            Zip = VB.Left(Replace(Replace(clsIdData.Zip, "-", ""), " ", ""), 9)
                            Num = VB.Left(clsIdData.Id, 24)
                            ' Here the birth date arrives as text, so the IsDate check below keeps
                            ' an unreadable value off the form.
                            birthdate = clsIdData.DateOfBirth
                            Dim sNewDriverLicenseState As String
                            ' Unlike the text path, the licence state comes from the detected
                            ' State via GetStateAbbreviation, not from the address state.
                            clsIdData.GetStateAbbreviation(State, sNewDriverLicenseState)

                            Dim sCurrentName As String = ""

                            ' From here to the mod-log save, the steps match the text path, with
                            ' the same guards, prompts and field limits.
                            If mbNewRes = False AndAlso mdsFroRes.Tables("GuestHistory").Rows.Count > 0 Then
                                sCurrentName = Trim(mdsFroRes.Tables("GuestHistory").Rows(0).Item("FirstName") & "") & " " & Trim(mdsFroRes.Tables("GuestHistory").Rows(0).Item("LastName") & "")
                            End If

                            '--------------------------------------------------------------------------------
                            '11/08/2005   Pass sNewDriverLicenseState in below function as state
                            '--------------------------------------------------------------------------------
                            If Len(Num) > 0 AndAlso Len(sNewDriverLicenseState) > 0 AndAlso Len(LN) > 0 AndAlso Len(FN) > 0 Then
                                ' Lookup needs ID number, state abbreviation, last name and first
                                ' name all non-empty.
                                dt = Reservation.GetGuestHistoryByDL(Num, sNewDriverLicenseState, LN, FN)
                            End If

                            If Not (dt Is Nothing) AndAlso dt.Rows.Count > 0 Then
                                'If New Res then load GuestHistory info
                                If gGuestHistoryID = 0 Then   ' new res
                                    ' A reservation with no history adopts the match without
                                    ' asking and enables the history tab.
                                    gGuestHistoryID = dt.Rows(0).Item("GuestHistoryID")
                                    LoadGuestHistoryInfo()

                                    Dim arg As New ResTabEventArgs
                                    arg.EnableHistoryTab = True
                                    UpdateResTabRaiseEvent(arg)

                                ElseIf Not (mdsFroRes.Tables("GuestHistory") Is Nothing) AndAlso mdsFroRes.Tables("GuestHistory").Rows.Count > 0 Then
                                    If CInt(dt.Rows(0).Item("GuestHistoryID")) <> CInt(mdsFroRes.Tables("GuestHistory").Rows(0).Item("GuestHistoryID")) Then

                                        ' The group guard again blocks sub-folio types 1 and 2
                                        ' when GuaranteeType is not 2.
                                        If mdsFroRes.Tables("ReservationSubFolio").Rows.Count > 0 AndAlso
                                            Not IsDBNull(mdsFroRes.Tables("Reservation").Rows(0).Item("GroupID")) AndAlso
                                            CInt(mdsFroGro.Tables("GroupAllocation").Rows(0).Item("GuaranteeType")) <> 2 Then
                                            '11/08/2005 - If the GuaranteeType is not 2 (in Groups), then don't do anything
                                            If CInt(mdsFroRes.Tables("ReservationSubFolio").Rows(0).Item("SubFolioTypeID")) = 1 OrElse CInt(mdsFroRes.Tables("ReservationSubFolio").Rows(0).Item("SubFolioTypeID")) = 2 Then
                                                'For Payin group and personal folios
                                                MsgBox(m_sMsg_0x5ce8eeba_Groups_Guarantee_Type_is_payin, MsgBoxStyle.OkOnly)
                                                Exit Sub
                                            End If
                                        End If

                                        ' Sub-folio types 3 and 4 block the switch in any
                                        ' reservation.
                                        If mdsFroRes.Tables("ReservationSubFolio").Rows.Count > 0 AndAlso (CInt(mdsFroRes.Tables("ReservationSubFolio").Rows(0).Item("SubFolioTypeID")) = 4 OrElse CInt(mdsFroRes.Tables("ReservationSubFolio").Rows(0).Item("SubFolioTypeID")) = 3) Then

                                            Select Case CInt(mdsFroRes.Tables("ReservationSubFolio").Rows(0).Item("SubFolioTypeID"))
                                                Case 3
                                                    MsgBox(m_sMsg_0xa738df98_Cannot_change_Guest_History_inf, MsgBoxStyle.OkOnly)
                                                Case 4
                                                    MsgBox(m_sMsg_0xc297a9f6_Cannot_change_Guest_History_inf, MsgBoxStyle.OkOnly)
                                            End Select

                                            Exit Sub
                                        End If

                                        ' Answering No ends the handler here, so no images are
                                        ' extracted and ID_Scan.jpg remains on disk.
                                        If MsgBox(m_sMsg_0xb1bff3da_ID_Scanned_does_NOT_match_curre, MsgBoxStyle.YesNo, m_sMsg_0x17446c3c_Change_Guest) = MsgBoxResult.Yes Then
                                            gGuestHistoryID = dt.Rows(0).Item("GuestHistoryID")
                                            LoadGuestHistoryInfo()

                                            Dim arg As New ResTabEventArgs
                                            arg.EnableHistoryTab = True
                                            UpdateResTabRaiseEvent(arg)

                                        Else
                                            Exit Sub

                                        End If

                                    End If
                                End If
                            Else
                                ' No history matched: the name goes on the form and
                                ' GuestValidation(False) runs only if both names are present.
                                txtFName.Text = FN
                                txtLName.Text = LN

                                'Create a Guest History record with just Firstname, LastName,...
                                If Len(FN) > 0 AndAlso Len(LN) > 0 Then
                                    GuestValidation(False)
                                End If

                            End If

                            Dim bUpdateGuestHistory As Boolean = True
                            If bNewGuest = False Then

                                ' This uses the same case-insensitive difference test as the text
                                ' path, including the decrypted stored ID.
                                If txtFName.Text <> FN OrElse
                                txtLName.Text <> LN OrElse
                                txtAddr1.Text <> Address1 OrElse
                                (mstrDriverLicenseState <> "" AndAlso mstrDriverLicenseState <> sNewDriverLicenseState) OrElse
                                (mstrDriverLicense <> "" AndAlso Business.Crypto2011.DecryptData(mstrDriverLicense) <> Num) Then

                                    'Do you want to update existing info in Res with ID found above? 
                                    If MsgBox(m_sMsg_Info_on_ID_is_different_Update_Guest_History_from_ID, MsgBoxStyle.YesNo, m_sMsg_Replace_Guest_Info) = MsgBoxResult.No Then
                                        bUpdateGuestHistory = False
                                    End If

                                End If

                            End If

                            'If NewGuest then replace current info on form with ID found above.
                            If bUpdateGuestHistory = True Then

                                txtFName.Text = FN
                                txtLName.Text = LN
                                txtAddr1.Text = Address1
                                txtAddr2.Text = Address2
                                txtCity.Text = City
                                txtState.Text = StateID
                                txtZip.Text = Zip

                                ' The country is set from the region text chosen in the scan
                                ' dialog.
                                Select Case UCase(sCountry)
                                    Case "USA"
                                        cboCountry.SelectedValue = 1
                                    Case "CANADA"
                                        cboCountry.SelectedValue = 31
                                End Select

                            End If

                            ' The stored ID and the two-character state are replaced whatever the
                            ' user answered above.
                            mstrDriverLicense = Business.Crypto2011.EncryptData(Num)
                            mstrDriverLicenseState = VB.Left(sNewDriverLicenseState, 2)

                            If IsDate(birthdate) Then
                                txtBirthDate.Text = CDate(birthdate).ToLongDateString
                            End If

                            '----------------------------------------------------------------------------
                            '06/15/2006  Record Name Change called here
                            '            To fix test case 706-016 where we are using mdsFroRes 
                            '            ModLog name before and after Scan
                            '----------------------------------------------------------------------------
                            If mbNewRes = False AndAlso (sCurrentName <> "" AndAlso sCurrentName <> Trim(txtFName.Text) & " " & Trim(txtLName.Text)) Then

                                ' The name change is logged and ResModLog is saved at once, as in
                                ' the text path.
                                AddNewModDetailRow_GuestName(sCurrentName, Trim(txtFName.Text) & " " & Trim(txtLName.Text))

                                '10/06/2005 - uncommented this line to update the table with the new name
                                'Save data in Form to ModLog table
                                Reservation.UpdateModLog(mdsFroRes.Tables("ResModLog"))
                            End If

                    End Select
                    'Save pic and signature for Guest History (created above)
                    Dim sJPGName As String
                    Dim sJPGSign As String


                    If gGuestHistoryID <> 0 Then
                        ' Images are named after gGuestHistoryID under the share's Photos\IDs
                        ' folder, so guest 1042 gets ID_Pic_1042.jpg and ID_Sig_1042.jpg. With no
                        ' guest history, they go to the working directory.
                        sJPGName = Utility.VM_SharePath() & "Photos\IDs\ID_Pic_" & gGuestHistoryID & ".jpg"
                        sJPGSign = Utility.VM_SharePath() & "Photos\IDs\ID_Sig_" & gGuestHistoryID & ".jpg"
                    Else
                        sJPGName = ".\ID_Pic.jpg"
                        sJPGSign = ".\ID_Sig.jpg"
                    End If
                    ' Any existing file is deleted first, because extraction reports -12 when the
                    ' destination already exists.
                    If System.IO.File.Exists(sJPGName) Then
                        System.IO.File.Delete(sJPGName)
                    End If
                    ' The face image is taken from the scan using the detected State. Result codes
                    ' only produce messages, and the handler carries on to the signature in every
                    ' case; codes not listed show nothing.
                    rc = clsIdData.GetFaceImage("", sJPGName, State)
                    Select Case rc
                        Case -132
                            MsgBox(m_sMsg_ERROR_Invalid_internal_image, MsgBoxStyle.OkOnly)
                        Case -2
                            MsgBox(m_sMsg_ERROR_State_is_not_supported, MsgBoxStyle.OkOnly)
                        Case -14
                            MsgBox(m_sMsg_ERROR_Face_image_not_found_in_template_is_the_state_id_correct, MsgBoxStyle.OkOnly)
                        Case -13
                            MsgBox(m_sMsg_ERROR_Cannot_copy_face_image_to_destination, MsgBoxStyle.OkOnly)
                        Case 0
                            MsgBox(m_sMsg_ERROR_Internal_processing_error, MsgBoxStyle.OkOnly)
                        Case -6
                            MsgBox(m_sMsg_ERROR_Bad_destination_directory, MsgBoxStyle.OkOnly)
                        Case -12
                            MsgBox(m_sMsg_ERROR_Destination_image_file_already_exist_Cannot_over_write_it, MsgBoxStyle.OkOnly)
                        Case -5
                            MsgBox(m_sMsg_ERROR_Cannot_open_source_file, MsgBoxStyle.OkOnly)
                    End Select
                    ' The signature follows the same delete-then-extract order and uses the same
                    ' message table as the face image.
                    If System.IO.File.Exists(sJPGSign) Then
                        System.IO.File.Delete(sJPGSign)
                    End If
                    rc = clsIdData.GetSignImage("", sJPGSign, State)
                    Select Case rc
                        Case -132
                            MsgBox(m_sMsg_ERROR_Invalid_internal_image, MsgBoxStyle.OkOnly)
                        Case -2
                            MsgBox(m_sMsg_ERROR_State_is_not_supported, MsgBoxStyle.OkOnly)
                        Case -14
                            MsgBox(m_sMsg_ERROR_Face_image_not_found_in_template_is_the_state_id_correct, MsgBoxStyle.OkOnly)
                        Case -13
                            MsgBox(m_sMsg_ERROR_Cannot_copy_face_image_to_destination, MsgBoxStyle.OkOnly)
                        Case 0
                            MsgBox(m_sMsg_ERROR_Internal_processing_error, MsgBoxStyle.OkOnly)
                        Case -6
                            MsgBox(m_sMsg_ERROR_Bad_destination_directory, MsgBoxStyle.OkOnly)
                        Case -12
                            MsgBox(m_sMsg_ERROR_Destination_image_file_already_exist_Cannot_over_write_it, MsgBoxStyle.OkOnly)
                        Case -5
                            MsgBox(m_sMsg_ERROR_Cannot_open_source_file, MsgBoxStyle.OkOnly)
                    End Select

                    If System.IO.File.Exists(sFileName) Then
                        ' The temporary page scan is removed only once this point is reached.
                        System.IO.File.Delete(sFileName)
                    End If
                End Using
            End If
        End If

' Every GoTo in the handler lands here to restore the default cursor.
PROC_EXIT:
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

End Class
