' Loads the first row of the "Reservation" table in mdsFroRes into the reservation form's
' controls, and then sets the status text, which fields can be edited and the cancel button mode
' from that reservation's status. FillTextBoxesReservation drives the load: it stores the tax
' fields and calls SetUpTax, then UpdateResStatus, then fills the controls, and finishes with
' UpdateRateInfo and DisplayDOW. The data set must already be populated before it is called. The
' methods share module state: mdsFroRes, miResStatus, mbNewRes, bLoaded and the globals gResID,
' gResGroupID and gFolioNumber. Two smaller helpers show the special-request text and set the
' message icon from lookups keyed on gResID.
Option Compare Text
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports BelroVan.Business

Partial Public Class frmFroRes
    Inherits Form




    ''' <summary>
    ''' Does nothing when the Reservation table has no rows. Otherwise every value comes from
    ''' Rows(0) only, so any further rows are ignored.
    ''' </summary>
    Private Sub FillTextBoxesReservation()


        If mdsFroRes.Tables("Reservation").Rows.Count > 0 Then
            miResStatus = CType(mdsFroRes.Tables("Reservation").Rows(0).Item("ResStatusID"), Integer)
            DisplayResID()

            lblBalance.Text = m_sMsg_12_EstP_Balance

            txtTotals.Text = ""
            txtDeposit.Text = ""
            ' bLoaded stays False while the controls are being filled. It is set back to True only
            ' at the very end, so if a cast throws part way through, it stays False.
            bLoaded = False

            ' These casts have no DBNull check, so DoNotMove, TaxStatus, ExemptFixedFee and
            ' ExemptFlatTax must hold values, or an InvalidCastException ends the fill.
            chkDoNotMove.Checked = CType(mdsFroRes.Tables("Reservation").Rows(0).Item("DoNotMove"), Boolean)

            miTaxStatus = CType(mdsFroRes.Tables("Reservation").Rows(0).Item("TaxStatus"), Integer)
            miExemptFixedFee = CType(mdsFroRes.Tables("Reservation").Rows(0).Item("ExemptFixedFee"), Integer)
            miExemptFlatTax = CType(mdsFroRes.Tables("Reservation").Rows(0).Item("ExemptFlatTax"), Integer)
            ' Appending "" turns a DBNull into an empty string before the cast. The same pattern
            ' is used for every nullable text column below.
            msExemptTaxReason = CType(mdsFroRes.Tables("Reservation").Rows(0).Item("ExemptTaxReason") & "", String)

            Call SetUpTax()
            Call UpdateResStatus()

            With mdsFroRes.Tables("Reservation").Rows(0)

                txtAdults.Text = CType(.Item("Adults") & "", String)

                ' A null Kids value shows "0". Format with "0" prints the whole number with no
                ' grouping, so 2 becomes "2".
                If IsDBNull(.Item("Kids")) Then
                    txtKids.Text = "0"
                Else
                    txtKids.Text = Format(CType(.Item("Kids"), Integer), "0")
                End If

                txtNoRoomResvd.Text = CType(.Item("NoRoomResvd") & "", String)
                If Not (IsDBNull(.Item("OverrideWkdayRate"))) Then
                    ' "C" formats the value as currency in the current culture; in en-US, 89.5
                    ' becomes "$89.50". A null rate leaves the box empty.
                    txtOverRide.Text = Format(.Item("OverrideWkdayRate"), "C") & ""
                Else
                    txtOverRide.Text = ""
                End If
                If Not (IsDBNull(.Item("OverrideWkendRate"))) Then
                    txtOverRideWknd.Text = Format(.Item("OverrideWkendRate"), "C") & ""
                Else
                    txtOverRideWknd.Text = ""
                End If
                txtComments.Text = CType(.Item("Comments") & "", String)
                txtInternal.Text = CType(.Item("InternalComment") & "", String)

                ' DateMade must not be null, because an empty string cannot be cast to Date. The
                ' time is appended to the short-date pattern from VM_Date as a 24-hour "HH:mm".
                txtDateMade.Text = Format(CType(.Item("DateMade") & "", Date), VM_Date.VM_DateInfo.dtShortFormat & " HH:mm")
                txtResMadeBy.Text = CType(.Item("MadeByName") & "", String)

                txtMadeByCountryCode.Text = CType(.Item("MadeByCountryCode") & "", String)
                txtMadeByAreaCode.Text = CType(.Item("MadeByAreaCode") & "", String)
                ' Splits the stored number with a hyphen: Left takes the first iTelephonePart2
                ' characters, and Mid takes the rest from the 1-based position iTelephonePart3.
                ' With 3 and 4, "5551234" becomes "555-1234". An empty number shows "-".
                txtMadeByPhone.Text = VB.Left(CType(.Item("MadeByTelephone") & "", String), VM_App.iTelephonePart2) & "-" & Mid(CType(.Item("MadeByTelephone") & "", String), VM_App.iTelephonePart3)

                txtClerkMade.Text = CType(.Item("Clerk") & "", String)
                txtCentralConf.Text = CType(.Item("CentralConfNumber") & "", String)
                txtAltConf.Text = CType(.Item("AltConfNumber") & "", String)
                txtHSKPIns.Text = CType(.Item("HSKPInstructions") & "", String)

                ' Under this license flag, the central confirmation gets " : " and the guarantee
                ' type appended, and the confirm/cancel code box is shown and cleared. Under any
                ' other license, all three controls are hidden.
                If LicenseKey.CRBestWestern2 Then
                    If Not (IsDBNull(.Item("CentralResType"))) AndAlso Not (IsDBNull(.Item("TWGuaranteeType"))) Then
                        txtCentralConf.Text += " : " & .Item("TWGuaranteeType")
                    End If

                    lblTWConfReq.Visible = True
                    lblTWCxlReq.Visible = False
                    txtTWConfReq.Visible = True
                    txtTWConfReq.Text = ""
                    Dim sPromo As String
                    sPromo = TwoWay.GetTWPromoCode(gResID)  ' BW CRS - Sure Stay

                    If sPromo <> "" Then   'show the BW Promo code
                        If Not IsDBNull(.Item("ArrivalDate")) AndAlso Not IsDBNull(.Item("RoomTypeID")) Then

                            If sPromo = "HP" Then
                                sPromo = "RACK"
                            End If


                            If Not (IsDBNull(.Item("BW_ConfirmCodeID"))) Then
                                ' The confirm code is translated with 0 and the cancel code with
                                ' 1, and the two are joined by "/". If only the cancel code
                                ' exists, there is no slash; if only the confirm code exists, the
                                ' text ends in "/".
                                txtTWConfReq.Text = TwoWay.TranslateBWCode(.Item("BW_ConfirmCodeID"), 0) & "/"
                            End If
                            If Not (IsDBNull(.Item("BW_CXLCodeID"))) Then
                                txtTWConfReq.Text &= TwoWay.TranslateBWCode(.Item("BW_CXLCodeID"), 1)
                            End If
                        End If
                    End If
                Else
                    lblTWConfReq.Visible = False
                    lblTWCxlReq.Visible = False
                    txtTWConfReq.Visible = False
                End If


                ' txtSDDate always mirrors the arrival date. CalcNights runs only after both date
                ' boxes are set.
                If Not IsDBNull(.Item("ArrivalDate")) Then
                    txtArrival.Text = CType(.Item("ArrivalDate"), Date).ToShortDateString
                    txtSDDate.Text = CType(.Item("ArrivalDate"), Date).ToShortDateString
                Else
                    txtArrival.Text = ""
                    txtSDDate.Text = ""
                End If
                If Not IsDBNull(.Item("DepartureDate")) Then
                    txtDeparture.Text = CType(.Item("DepartureDate"), Date).ToShortDateString
                Else
                    txtDeparture.Text = ""
                End If
                CalcNights()


                If IsDBNull(.Item("MultiRoomResID")) Then
                    txtMultipleResID.Text = ""
                Else
                    ' Shows the multi-room ID and its member count, so ID 57 with 3 reservations
                    ' shows "57-3".
                    txtMultipleResID.Text = CType(.Item("MultiRoomResID") & "-" & Reservation.GetCountMultiResByMRId(.Item("MultiRoomResID")), String)
                End If

                ' A null MultiRoomRes is written back into the DataRow as False, which changes the
                ' row itself as well as the form. Only a True value locks the rooms-reserved
                ' count.
                If .Item("MultiRoomRes") Is DBNull.Value Then
                    txtNoRoomResvd.ReadOnly = False
                    .Item("MultiRoomRes") = False
                ElseIf .Item("MultiRoomRes") = True Then
                    txtNoRoomResvd.ReadOnly = True
                Else
                    txtNoRoomResvd.ReadOnly = False
                End If


                'set Visible = true if GuestType = 0 -> Group block
                'and if this is not a group member already
                If .Item("GroupID") IsNot DBNull.Value Then
                    ' A reservation with a GroupID copies it into the global gResGroupID. Without
                    ' a group, the add-to-group button is shown only for statuses 1, 3 and 4, and
                    ' only for a reservation that is not new. For any other status, the button
                    ' keeps whatever UpdateResStatus set.
                    gResGroupID = CType(.Item("GroupID"), Integer)
                ElseIf miResStatus = 4 OrElse miResStatus = 3 _
                    OrElse miResStatus = 1 Then

                    btnGroupAdd.Visible = Not mbNewRes
                End If
                txtGroupName.Text = ""
                ' These are cleared first so that null columns leave them blank instead of keeping
                ' values from a reservation loaded earlier.
                cboGuaranteeType.SelectedIndex = -1

                If .Item("GroupName") IsNot DBNull.Value Then
                    txtGroupName.Text = CType(.Item("GroupName") & "", String)
                End If

                If .Item("GuaranteeType") IsNot DBNull.Value Then
                    ' GuaranteeType is used directly as the combo's list index, so the stored
                    ' number must fall within the item count; -1 means no selection.
                    cboGuaranteeType.SelectedIndex = CType(.Item("GuaranteeType") & "", Integer)
                End If

                cboRoomType.SelectedValue = .Item("RoomTypeID")
                cboRateType.SelectedValue = .Item("RateTypeID")
                cboCustomConfLetter.SelectedValue = .Item("Confletter")

                If Not IsDBNull(.Item("DiscountCodeDayID")) AndAlso Not Reservation.IsActiveDiscountCode(CType(.Item("DiscountCodeDayID"), Integer)) Then
                    ReloadComboDiscountWkDay(CType(.Item("DiscountCodeDayID"), Integer))
                End If
                cboDCodeWk.SelectedValue = .Item("DiscountCodeDayID")

                If Not IsDBNull(.Item("DiscountCodeWkndID")) AndAlso Not Reservation.IsActiveDiscountCodeWeekend(CType(.Item("DiscountCodeWkndID"), Integer)) Then
                    ReloadComboDiscountWkend(CType(.Item("DiscountCodeWkndID"), Integer))
                End If
                cboDCodeWknd.SelectedValue = .Item("DiscountCodeWkndID")

                cboExtra1.SelectedValue = .Item("ExtraOneID")
                cboExtra2.SelectedValue = .Item("ExtraTwoID")
                cboRoomCheckedIn.SelectedValue = .Item("RoomID")
                cboConf.SelectedValue = .Item("ConPrefID")
                ' RatePrivate is cast without a null check, so the column must hold a value.
                cboRatePrivate.SelectedValue = CType(.Item("RatePrivate"), Integer)
                cboIATA.SelectedValue = .Item("TravelAgentID")
                cboMarket.SelectedValue = .Item("MarketSegmentID")
                cboReason.SelectedValue = .Item("ReasonforStayID")
                cboReferral.SelectedValue = .Item("ReferralMethodID")
                cboSource.SelectedValue = .Item("SourceCodeID")
                If IsDBNull(.Item("ResLanguage")) Then
                    ' A null language selects the item whose value is 0.
                    cboLanguage.SelectedValue = 0
                Else
                    cboLanguage.SelectedValue = .Item("ResLanguage")
                End If

                ' The car details go into module fields rather than controls on this form.
                mstrCarMake = CType(.Item("CarMake") & "", String)
                mstrCarYear = CType(.Item("CarYear") & "", String)
                mstrCarLicense = CType(.Item("CarLicense") & "", String)
                mstrCarState = CType(.Item("CarState") & "", String)

                ' The minimum stay is shown only when it is non-null and nonzero, so a stored 0 is
                ' treated the same as no minimum.
                If (.Item("MinNightStay") IsNot DBNull.Value) AndAlso (CType(.Item("MinNightStay"), Integer) <> 0) Then
                    txtMinStay.Text = CType(.Item("MinNightStay") & "", String)
                    lblMinStay.Visible = True
                    txtMinStay.Visible = True
                Else
                    txtMinStay.Text = ""
                    lblMinStay.Visible = False
                    txtMinStay.Visible = False
                End If
            End With
            ' Rates and the day-of-week display are refreshed only after every combo holds its
            ' stored value. Then bLoaded marks the load as complete.
            Call UpdateRateInfo()

            Call DisplayDOW()
            bLoaded = True
        End If

    End Sub


    ''' <summary>
    ''' Applies only to an existing reservation. It first makes the dates, room type and rate
    ''' editable, then locks controls according to the status. The cancel button defaults to mode 0
    ''' with the cancel image. Any exception is shown in a message box, and the button event is then
    ''' not raised.
    ''' </summary>
    Private Sub UpdateResStatus()

        If mbNewRes = False Then ' existing reservation
            Try


                Dim e As New ChangeCancelButtonEventArgs()

                txtArrival.ReadOnly = False
                btnCal1.Enabled = True
                txtDeparture.ReadOnly = False
                btnCal2.Enabled = True
                cboRoomType.Enabled = True
                cmdRate.Enabled = True
                btnGroupAdd.Visible = (gResGroupID = 0)

                miResStatus = CType(mdsFroRes.Tables("Reservation").Rows(0).Item("ResStatusID"), Integer)
                ' Set my cancel button function
                e.NewImage = Translate.GetTranslatedImage("frmPics", "btnResCanRes")
                e.Mode = 0
                ' Builds the origin label: a null CentralResTypeID gives the local message, each
                ' known central type gives its name, and any other type gives the third-party
                ' message.
                If IsDBNull(mdsFroRes.Tables("Reservation").Rows(0).Item("CentralResTypeID")) Then
                    strResCreatedBy = m_sMsg_5_UC_LOCAL
                Else
                    Select Case CType(mdsFroRes.Tables("Reservation").Rows(0).Item("CentralResTypeID"), Integer)
                        ' A Best Western booking shows "CRS" when VM_TW.IsSureStay is set, and "BW
                        ' CRS" otherwise.
                        Case CentralResType.BestWestern : If Globals.VM_TW.IsSureStay Then strResCreatedBy = "CRS" Else strResCreatedBy = "BW CRS"
                        Case CentralResType.Expedia : strResCreatedBy = "Expedia"
                        Case CentralResType.SynXis : strResCreatedBy = "SynXis"
                        Case CentralResType.WebLink : strResCreatedBy = "WebLink"
                        Case CentralResType.TravelClick : strResCreatedBy = "TravelClick"
                        Case CentralResType.GenaRes : strResCreatedBy = "GenaRes"
                        Case CentralResType.InnLink : strResCreatedBy = "InnLink"
                        Case CentralResType.WindSurfer : strResCreatedBy = "WindSurfer"
                        Case CentralResType.SiteMinder : strResCreatedBy = "SiteMinder"
                        Case CentralResType.EZ_Yield : strResCreatedBy = "EZ_Yield"
                        Case CentralResType.Pegasus : strResCreatedBy = "Pegasus"
                        Case CentralResType.Cubilis : strResCreatedBy = "Cubilis"
                        Case CentralResType.ReservIT : strResCreatedBy = "ReservIT"
                        Case CentralResType.BelroVan : strResCreatedBy = "BelroVan"
                        Case Else
                            strResCreatedBy = m_sMsg_9_3rd_PARTY
                    End Select

                End If

                '--------------------------------------------------------------
                ' handle correct status modification for subfolios
                Dim nResStatus = 0
                ' A gFolioNumber of "X" takes the status from the main reservation; any other
                ' folio takes it from the first ReservationSubFolio row. If that table is empty,
                ' nResStatus stays 0, no Case matches, every control stays editable and
                ' txtResStatus keeps its previous text.
                If gFolioNumber = "X" Then
                    nResStatus = CType(mdsFroRes.Tables("Reservation").Rows(0).Item("ResStatusID"), Integer)
                Else
                    If mdsFroRes.Tables("ReservationSubFolio").Rows.Count > 0 Then
                        nResStatus = CType(mdsFroRes.Tables("ReservationSubFolio").Rows(0).Item("ResStatusID"), Integer)
                    End If
                End If


                ' Status 1 locks only the arrival date and switches the balance label. Status 2
                ' locks both dates and the rate. Statuses 3 and 4 only set the text. Status 5
                ' locks the dates, room type and rate.
                Select Case nResStatus
                    Case 1
                        txtArrival.ReadOnly = True
                        btnCal1.Enabled = False
                        txtResStatus.Text = strResCreatedBy & " - " & m_sMsg_2_UC_IN
                        lblBalance.Text = m_sMsg_12_CurP_Balance  'content of folio

                    Case 2
                        txtArrival.ReadOnly = True
                        txtDeparture.ReadOnly = True
                        btnCal1.Enabled = False
                        btnCal2.Enabled = False
                        cmdRate.Enabled = False
                        txtResStatus.Text = strResCreatedBy & " - " & m_sMsg_3_UC_OUT

                    Case 3
                        txtResStatus.Text = strResCreatedBy & " - " & m_sMsg_3_UC_GTD

                    Case 4
                        txtResStatus.Text = strResCreatedBy & " - " & m_sMsg_3_UC_HLD

                    Case 5
                        txtArrival.ReadOnly = True
                        txtDeparture.ReadOnly = True
                        btnCal1.Enabled = False
                        btnCal2.Enabled = False
                        cboRoomType.Enabled = False
                        cmdRate.Enabled = False
                        txtResStatus.Text = strResCreatedBy & " - " & m_sMsg_3_UC_CXL & Reservation.ReverseRes(gResID)
                        ' A cancelled reservation turns the button into reactivate mode 1, unless
                        ' its guarantee type, upper-cased, is "CENTRAL BILL".
                        If Not UCase(mdsFroRes.Tables("Reservation").Rows(0).Item("TWGuaranteeType") & "") = "CENTRAL BILL" Then
                            e.NewImage = Translate.GetTranslatedImage("frmPics", "btnResReactivate")
                            e.Mode = 1
                        End If
                End Select

                DisplayResID()
                ' The event is raised last, so listeners receive the final image and mode.
                ChangeCancelButtonRaiseEvent(e)
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Shows the first column of the first row returned for gResID. There is no row check, so the
    ''' lookup must return at least one row.
    ''' </summary>
    Private Sub CheckForSpecialRequestStatus()
        Dim resSpecialReq As DataTable
        resSpecialReq = Reservation.GetSpecialRequestStatus(gResID, 0)
        txtSpecialRequest.Text = resSpecialReq.Rows(0).Item(0)

    End Sub


    ''' <summary>
    ''' The icon is visible only for a positive gResID, and it starts blue. The lookup still runs
    ''' for any ID, and any returned row switches the image to pink. A Nothing result or an empty
    ''' result leaves it blue.
    ''' </summary>
    Private Sub CheckForMessages()
        If gResID > 0 Then
            pbMessages.Visible = True

            pbMessages.Image = Translate.GetTranslatedImage("frmFroRes", "pbMessagesBlue")

        Else
            pbMessages.Visible = False
        End If

        Dim dtLookup As DataTable
        dtLookup = Reservation.GetCheckForMessages(gResID, 1)
        If Not IsNothing(dtLookup) Then
            If dtLookup.Rows.Count > 0 Then

                pbMessages.Image = Translate.GetTranslatedImage("frmFroRes", "pbMessagesPink")

            End If
        End If
    End Sub


End Class
