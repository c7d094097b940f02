Option Compare Text

Imports BelroVan.Business

Partial Public Class frmFroResMulti
    Inherits System.Windows.Forms.Form

#Region "Set Up"

    ''' <summary>
    ''' Fills the form for its mode: the rate detail grid, the tax check boxes from the bit mask
    ''' that cmdSave writes, the profile that TravelAgentID, SourceCodeID or CityLedgerID
    ''' selected through mstrSQL (with no profile chosen mstrSQL is empty and the form stays
    ''' blank), or the reservation's special requests.
    ''' </summary>
    Private Sub SetUpGrid()
        Try
            Select Case miMode
                Case FormMode.RateDetail
                    RefreshRateDetailGrid()

                Case FormMode.RevenueTax
                    ' The inverse of cmdSave: bits 1, 2, 4, 8 and 16 mark taxes 1 to 5 No, and taxes
                    ' 6 and 7 are No when their own field is 1.
                    chkTax1Yes.Checked = (miTaxStatus And 1) = 0
                    chkTax1No.Checked = (miTaxStatus And 1) <> 0
                    chkTax2Yes.Checked = (miTaxStatus And 2) = 0
                    chkTax2No.Checked = (miTaxStatus And 2) <> 0
                    chkTax3Yes.Checked = (miTaxStatus And 4) = 0
                    chkTax3No.Checked = (miTaxStatus And 4) <> 0
                    chkTax4Yes.Checked = (miTaxStatus And 8) = 0
                    chkTax4No.Checked = (miTaxStatus And 8) <> 0
                    chkTax5Yes.Checked = (miTaxStatus And 16) = 0
                    chkTax5No.Checked = (miTaxStatus And 16) <> 0
                    chkTax6Yes.Checked = miTaxStatus6 <> 1
                    chkTax6No.Checked = miTaxStatus6 = 1
                    chkTax7Yes.Checked = miTaxStatus7 <> 1
                    chkTax7No.Checked = miTaxStatus7 = 1
                    txtTaxExemptReason.Text = m_sExemptTaxReason

                Case FormMode.TAList
                    If mstrSQL <> "" Then PopulateTravelAgent(Reservation.ResSQLReturnDT(mstrSQL, "TravelAgent"))

                Case FormMode.SourceCodeProfile
                    If mstrSQL <> "" Then PopulateSourceProfile(Reservation.ResSQLReturnDT(mstrSQL, "SalesSourceCode"))
                    PopulateSalesSourceTotals()

                Case FormMode.CLProfile
                    If mstrSQL <> "" Then PopulateCLProfile(Reservation.ResSQLReturnDT(mstrSQL, "CityLedger"))

                Case FormMode.SpecialReqRes
                    ' The reservation's requests and the days of its stay, which the new request offers.
                    mdsTemp = Reservation.GetSpecialRequest(If(mintResID > 0, mintResID, gResID), 0)
                    grdSpecialRequests.DataSource = mdsTemp.Tables("SpecialRequest")
            End Select
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>Empties grdRate down to its header row and unbinds it; its columns stay as set.</summary>
    Private Sub ClearRateGrid()
        grdRate.DataSource = Nothing
        grdRate.Rows.Count = grdRate.Rows.Fixed
    End Sub

#End Region

End Class
