' Fills and handles the form's rate grid, which serves two layouts: a list of PBX messages and a
' per-day rate breakdown with charge, tax and total summaries. PopulategrdRate sets up a 9-column
' message layout and fills it from PBX.PBXMessages. RefreshRateDetailGrid binds the grid to
' GetRateDetails data and applies a 14-column rate layout. In pending-message mode, a grid click
' marks a message read through PBX.UpdateMessageStatus, using the message ID that PopulategrdRate
' wrote to hidden column 0. Choosing a travel agent type fills the commission box from
' GetTravelAgentComm and decides whether a non-supervisor may edit it.
Option Compare Text
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports BelroVan.Business
Imports BelroVan.Business.Financial
Imports BelroVan.Business.Reservation
Imports System.Data.SqlClient
Imports C1.Win.C1TrueDBGrid

Partial Public Class frmFroResMulti
    Inherits System.Windows.Forms.Form

#Region "Declarations -- Form Level Variables"

#End Region

#Region "Form Methods"


    ''' <summary>
    ''' Shows pending messages when MsgType is PENDING and read messages for any other value. Column
    ''' 0 holds ResMsgID, and columns 4 and 5 hold ResID and ResFolioID; all three are hidden. Row 0
    ''' is the header, so data rows start at 1.
    ''' </summary>
    Private Sub PopulategrdRate(ByVal MsgType As eMsgType)
        Dim drCurrent As DataRow
        Dim iRow As Integer

        With Me.grdRate
            ' ClearFlags.All drops both the content and the styles of any earlier layout, such as
            ' the 14-column rate layout, before the message layout is built.
            .Clear(ClearFlags.All)
            .Styles.Fixed.BackColor = GridHeaderBkgrColor
            .Styles.Fixed.ForeColor = GridHeaderTextColor
            .Styles.Fixed.TextAlign = TextAlignEnum.CenterCenter
            .Styles.Normal.BackColor = GridFrozenColColor
            .Cols(0).StyleNew.BackColor = GridFrozenColColor

            .Cols.Count = 9

            .Cols(0).Visible = False
            .Cols(4).Visible = False
            .Cols(5).Visible = False
            .Cols(6).Visible = False
            .Cols(7).Visible = False
            .Cols(8).Visible = False

            .Cols(1).Format = Globals.VM_Date.VM_DateInfo.dtShortFormat & " HH:mm"
            .Cols(1).StyleDisplay.WordWrap = True
            .Cols(1).TextAlign = TextAlignEnum.CenterCenter
            .Cols(1).Caption = Me.m_sMsg_Msg_Date
            .Cols(1).Width = 95

            .Cols(2).StyleDisplay.WordWrap = True
            .Cols(2).Caption = Me.m_sMsg_Message

            .Cols(3).TextAlign = TextAlignEnum.CenterCenter
            .Cols(3).Caption = Me.m_sMsg_Taken_By
            .Cols(3).Width = 100

            .Cols(6).Caption = Me.m_sMsg_Mark_As_Read
            .Cols(7).Caption = Me.m_sMsg_Read_Date
            .Cols(8).Caption = Me.m_sMsg_Read_By

            ' The message column gives up width to the status columns, so both layouts span the
            ' same width. Pending is 95+390+100+120 = 705, and read is 95+315+100+95+100 = 705.
            If MsgType = eMsgType.PENDING Then
                .Cols(2).Width = 390
                .Cols(6).Width = 120
                .Cols(6).Visible = True
            Else
                .Cols(2).Width = 315
                .Cols(7).Width = 95
                .Cols(8).Width = 100
                .Cols(7).Visible = True
                .Cols(8).Visible = True
            End If
        End With

        Select Case MsgType
            Case eMsgType.PENDING
                If Not IsNothing(m_dtPBXMessages_Pending) Then
                    m_dtPBXMessages_Pending.Clear()
                Else
                    m_dtPBXMessages_Pending = New DataTable("ResMessages")
                End If

                ' Pending means both the read date and the reader are null, queried by
                ' m_iSelectedRSFID. The result replaces whatever m_dtPBXMessages_Pending held
                ' before.
                m_dtPBXMessages_Pending = PBX.PBXMessages(m_iSelectedRSFID.ToString, " WHERE ReadDate IS NULL AND ReadByID IS NULL ")
                Me.ClearRateGrid()

                If m_dtPBXMessages_Pending.Rows.Count > 0 Then
                    Me.btnPending.Enabled = True
                    iRow = 1
                    ' Rows are sized once to the message count plus the header. For example, 3
                    ' messages give 4 rows, and the loop fills rows 1 to 3 by index.
                    grdRate.Rows.Count = m_dtPBXMessages_Pending.Rows.Count + 1
                    For Each drCurrent In m_dtPBXMessages_Pending.Rows
                        grdRate.Item(iRow, 0) = drCurrent.Item("ResMsgID")
                        grdRate.Item(iRow, 1) = drCurrent.Item("MsgDate")
                        grdRate.Item(iRow, 2) = drCurrent.Item("Message")
                        grdRate.Item(iRow, 3) = drCurrent.Item("EnteredBy")
                        grdRate.Item(iRow, 4) = drCurrent.Item("ResID")
                        grdRate.Item(iRow, 5) = drCurrent.Item("ResFolioID")
                        grdRate.SetCellImage(iRow, 6, frmPic.pbRemove.Image)
                        ' Each row is made 2 pixels taller than the mark-as-read icon, so the
                        ' whole image fits in column 6.
                        grdRate.Rows.Item(iRow).Height = frmPic.pbRemove.Image.Height + 2
                        grdRate.Cols(6).ImageAlign = ImageAlignEnum.CenterCenter
                        grdRate.Item(iRow, 7) = ""
                        grdRate.Item(iRow, 8) = ""

                        iRow += 1
                    Next
                Else
                    ' With nothing pending, only the header row remains and btnPending is turned
                    ' off. The read-message query then sets btnRead; the other button is only
                    ' refreshed when the current list is empty.
                    grdRate.Rows.Count = 1
                    Me.btnPending.Enabled = False

                    Dim dtPBXMessages_Pending As DataTable = Nothing
                    If Not IsNothing(dtPBXMessages_Pending) Then
                        dtPBXMessages_Pending.Clear()
                    Else
                        dtPBXMessages_Pending = New DataTable("ResMessages")
                    End If

                    dtPBXMessages_Pending = PBX.PBXMessages(m_iSelectedRSFID.ToString, " WHERE ReadDate IS NOT NULL AND ReadByID IS NOT NULL ")
                    If dtPBXMessages_Pending.Rows.Count > 0 Then
                        Me.btnRead.Enabled = True
                    Else
                        Me.btnRead.Enabled = False
                    End If
                End If
            Case Else
                Dim dtPBXMessages_Read As DataTable = Nothing
                If Not IsNothing(dtPBXMessages_Read) Then
                    dtPBXMessages_Read.Clear()
                Else
                    dtPBXMessages_Read = New DataTable("ResMessages")
                End If

                ' Read messages are keyed by the ResSubFolioID of row m_iSelectedGuestIndex in
                ' m_dsGuestInfo, not by m_iSelectedRSFID as the pending query is. That index must
                ' be valid for Tables(0).
                dtPBXMessages_Read = PBX.PBXMessages(Me.m_dsGuestInfo.Tables(0).Rows.Item(Me.m_iSelectedGuestIndex).Item("ResSubFolioID"), " WHERE ReadDate IS NOT NULL AND ReadByID IS NOT NULL ")
                If dtPBXMessages_Read.Rows.Count > 0 Then
                    Me.btnRead.Enabled = True

                    iRow = 1
                    grdRate.Rows.Count = dtPBXMessages_Read.Rows.Count + 1
                    For Each drCurrent In dtPBXMessages_Read.Rows
                        grdRate.Item(iRow, 0) = drCurrent.Item("ResMsgID")
                        grdRate.Item(iRow, 1) = drCurrent.Item("MsgDate")
                        grdRate.Item(iRow, 2) = drCurrent.Item("Message")
                        grdRate.Item(iRow, 3) = drCurrent.Item("EnteredBy")
                        grdRate.Item(iRow, 4) = drCurrent.Item("ResID")
                        grdRate.Item(iRow, 5) = drCurrent.Item("ResFolioID")
                        ' The query requires ReadDate to be not null, so CDate always receives a
                        ' value here. The cell shows the short date, three spaces, then the short
                        ' time in the current culture.
                        grdRate.Item(iRow, 7) = CDate(drCurrent.Item("ReadDate")).ToShortDateString & "   " & CDate(drCurrent.Item("ReadDate")).ToShortTimeString
                        grdRate.Item(iRow, 8) = drCurrent.Item("ReadBy")
                        iRow += 1
                    Next
                Else
                    ' This mirrors the pending branch: with no read messages, btnRead is turned
                    ' off and a pending-message query decides btnPending.
                    grdRate.Rows.Count = 1
                    Me.btnRead.Enabled = False

                    Dim dtPBXMessages_Pending As DataTable = Nothing
                    If Not IsNothing(dtPBXMessages_Pending) Then
                        dtPBXMessages_Pending.Clear()
                    Else
                        dtPBXMessages_Pending = New DataTable("ResMessages")
                    End If

                    dtPBXMessages_Pending = PBX.PBXMessages(m_iSelectedRSFID.ToString, " WHERE ReadDate IS NULL AND ReadByID IS NULL ")
                    If dtPBXMessages_Pending.Rows.Count > 0 Then
                        Me.btnPending.Enabled = True
                    Else
                        Me.btnPending.Enabled = False
                    End If
                End If
        End Select


    End Sub

    ''' <summary>
    ''' Loads the per-day rate lines for gResID into mdsTemp, sums them into the Charges, Tax and
    ''' Total boxes, and binds grdRate to the RateDetails table. Only column 6 (override) can ever
    ''' be edited, and only when the logged-in employee may override rates.
    ''' </summary>
    Private Sub RefreshRateDetailGrid()

        Try

            Me.Cursor = Cursors.WaitCursor

            mdsTemp = GetRateDetails(gResID, 1)

            Dim MaxRow As DataRow
            Dim dblCharges As Decimal = 0
            Dim dblTax As Decimal = 0
            ' All three totals stay at zero when no dataset, table or rows come back. A DBNull
            ' Total or Tax on a row is skipped rather than counted.
            If Not mdsTemp Is Nothing AndAlso Not mdsTemp.Tables("RateDetails") Is Nothing AndAlso mdsTemp.Tables("RateDetails").Rows.Count > 0 Then
                For Each MaxRow In mdsTemp.Tables("RateDetails").Rows
                    If Not IsDBNull(MaxRow.Item("Total")) Then dblCharges = dblCharges + CDec(MaxRow.Item("Total"))
                    If Not IsDBNull(MaxRow.Item("Tax")) Then dblTax = dblTax + CDec(MaxRow.Item("Tax"))
                Next

            End If

            ' Each row's Total already includes its Tax, so Charges is the total minus the tax.
            ' For example, totals 100 and 50 with taxes 10 and 5 give Charges 135, Tax 15 and
            ' Total 150, each formatted as currency for the current culture.
            txtCharges.Text = Format(dblCharges - dblTax, "C")
            txtTax.Text = Format(dblTax, "C")
            txtTotal.Text = Format(dblCharges, "C")

            With Me.grdRate
                ' The column settings below are applied after binding and address columns by
                ' position. They therefore rely on RateDetails yielding date, tier, rate,
                ' discount, actual, override, package, subtotal, tax, incidental, fixed fee, extra
                ' and total in that order after column 0.
                .DataSource = mdsTemp
                .DataMember = mdsTemp.Tables("RateDetails").TableName

                .Styles.Fixed.BackColor = GridHeaderBkgrColor
                .Styles.Fixed.ForeColor = GridHeaderTextColor
                .Styles.Fixed.TextAlign = TextAlignEnum.CenterCenter
                .Styles.Normal.BackColor = GridFrozenColColor

                .Cols.Count = 14
                .Cols(0).Caption = ""
                .Cols(0).Width = 34
                .Cols(0).AllowEditing = False
                .Cols(1).Caption = Me.m_sMsg_Date
                .Cols(1).Width = 84
                .Cols(1).Format = Globals.VM_Date.VM_DateInfo.dtDateFormat
                .Cols(1).AllowEditing = False
                .Cols(2).Caption = Me.m_sMsg_Tier
                .Cols(2).Width = 40
                .Cols(2).AllowEditing = False
                .Cols(3).Caption = Me.m_sMsg_Rate
                .Cols(3).Width = 55
                .Cols(3).Format = "0.00"
                .Cols(3).AllowEditing = False
                .Cols(4).Caption = Me.m_sMsg_Discount
                .Cols(4).Width = 66
                .Cols(4).Format = "0.00"
                .Cols(4).TextAlign = TextAlignEnum.CenterCenter
                .Cols(4).AllowEditing = False
                .Cols(5).Caption = Me.m_sMsg_Actual
                .Cols(5).Width = 60
                .Cols(5).Format = "0.00"
                .Cols(5).AllowEditing = False
                ' A private rate greys the Actual column and shows a label. Otherwise the label is
                ' emptied and hidden, so a previous state does not linger.
                If mblnIsRatePrivate = True Then
                    .Cols(5).StyleNew.BackColor = Color.FromArgb(170, 170, 170)
                    Me.lblRatePrivate.Text = Me.m_sMsg_Rate_is_Private
                    Me.lblRatePrivate.Visible = True
                Else
                    Me.lblRatePrivate.Text = ""
                    Me.lblRatePrivate.Visible = False
                End If
                .Cols(6).Caption = Me.m_sMsg_OverRide '"Override"
                .Cols(6).Width = 74
                .Cols(6).Format = "0.00"
                ' The override cell is tinted and made editable only for employees with
                ' AllowRateOverRide; for everyone else it stays read-only like the other columns.
                If VM_EmpLogIn.AllowRateOverRide = True Then
                    .Cols(6).StyleNew.BackColor = GridCellBkgrColor
                    .Cols(6).AllowEditing = True
                Else
                    .Cols(6).AllowEditing = False
                End If
                .Cols(7).Caption = Me.m_sMsg_Add_Pkg '"Add Pkg "
                .Cols(7).Width = 70
                .Cols(7).Format = "0.00"
                .Cols(7).AllowEditing = False
                .Cols(8).Caption = Me.m_sMsg_SubTotal '"Sub Total "
                .Cols(8).Width = 74
                .Cols(8).Format = "0.00"
                .Cols(8).AllowEditing = False
                .Cols(9).Caption = Me.m_sMsg_Tax '"Tax "
                .Cols(9).Width = 50
                .Cols(9).Format = "0.00"
                .Cols(9).AllowEditing = False
                .Cols(10).Caption = Me.m_sMsg_Incdntl '"Incidental "
                .Cols(10).Width = 67
                .Cols(10).Format = "0.00"
                .Cols(10).AllowEditing = False
                .Cols(11).Caption = Me.m_sMsg_FixedFee '"Fixed Fee "
                .Cols(11).Width = 68
                .Cols(11).Format = "0.00"
                .Cols(11).AllowEditing = False
                .Cols(12).Caption = Me.m_sMsg_Extra '"Extra"
                .Cols(12).Width = 55
                .Cols(12).Format = "0.00"
                .Cols(12).AllowEditing = False
                .Cols(13).Caption = Me.m_sMsg_Total '"Total"
                .Cols(13).Width = 70
                .Cols(13).Format = "0.00"
                .Cols(13).AllowEditing = False
            End With

        Catch ex As Exception
            ' Any exception in loading, summing or binding is shown in a message box, and the
            ' Finally block restores the normal cursor in every case.
            MsgBox(ex.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub


    ''' <summary>
    ''' Takes the commission from the first row of GetTravelAgentComm: type 1 uses RegTAComm, type 4
    ''' uses InHouseComm, and other types give 0. Format "0" shows a whole number, so 12.4 becomes
    ''' "12". A selected value of 0 does nothing, and an empty table leaves txtComm unchanged.
    ''' </summary>
    Private Sub cboTAType_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboTAType.SelectionChangeCommitted
        If Me.cboTAType.SelectedValue <> 0 Then
            Dim dtComm As DataTable
            dtComm = GetTravelAgentComm()
            If dtComm.Rows.Count > 0 Then
                Select Case CInt(Me.cboTAType.SelectedValue)
                    Case 1
                        'Registration Travel AGent
                        Me.txtComm.Text = Format(dtComm.Rows(0)("RegTAComm"), "0")
                    Case 4
                        'In-House Travel AGent
                        Me.txtComm.Text = Format(dtComm.Rows(0)("InHouseComm"), "0")
                    Case Else
                        'Not Travel Agent
                        Me.txtComm.Text = "0"
                End Select

                '------------------Start--------------------------
                'The parameter of Travel Agent equal 'None' [15412]
                If VM_EmpLogIn.Supervisor = False Then
                    ' OrElse keeps CDbl from running on an empty box. For non-supervisors, the box
                    ' is editable only when btnNewSource is hidden and the commission is blank or
                    ' zero. A supervisor's enabled state is not touched here.
                    If Me.btnNewSource.Visible = False And (Me.txtComm.Text = "" OrElse CDbl(Me.txtComm.Text) = 0) Then
                        Me.txtComm.Enabled = True
                    Else
                        Me.txtComm.Enabled = False
                    End If
                End If
                '------------------End----------------------------


            End If
            ' The commission table is disposed whether or not it had rows.
            dtComm.Dispose()
        End If


    End Sub

#End Region

    ''' <summary>
    ''' In PendingMessage mode, a click on the icon column stamps the message as read by the
    ''' logged-in employee, then drops its row from the grid. Other modes ignore clicks.
    ''' </summary>
    Private Sub grdRate_Click(sender As Object, e As EventArgs) Handles grdRate.Click
        Dim lngSelectRow As Long
        lngSelectRow = Me.grdRate.RowSel
        Select Case Me.miMode
            Case FormMode.PendingMessage
                ' Only a click on the mark-as-read icon column counts, and row 0 is the fixed
                ' header. This test and the ID below both use the cursor cell, Row and Col.
                If Me.grdRate.Col = 6 And Me.grdRate.Row > 0 Then
                    Dim lngResMsgID As Integer
                    Dim dtReadDate As Date = Nothing
                    Dim dtDate As Date = Nothing
                    Dim dtTime As Date = Nothing
                    Dim intEmployeeID As Integer
                    dtTime = Now
                    dtDate = BelroVan.Business.Utility.AccountingTimeStamp
                    ' The read time combines the accounting day from AccountingTimeStamp with the
                    ' clock's hour and minute, with seconds set to zero. For example, a clock time
                    ' of 01:15:42 gives the accounting day at 01:15:00, even when the calendar day
                    ' differs.
                    dtReadDate = New Date(dtDate.Year, dtDate.Month, dtDate.Day, dtTime.Hour, dtTime.Minute, 0)
                    lngResMsgID = Me.grdRate.GetData(Me.grdRate.Row, 0)
                    intEmployeeID = VM_EmpLogIn.EmployeeID
                    PBX.UpdateMessageStatus(lngResMsgID, dtReadDate, intEmployeeID)

                    ' Only the grid row is removed; the list is not re-queried. The remaining rows
                    ' keep their own IDs in column 0, so later clicks still update the right
                    ' messages.
                    Me.grdRate.Rows.Remove(Me.grdRate.Row)
                End If

        End Select
    End Sub
End Class
