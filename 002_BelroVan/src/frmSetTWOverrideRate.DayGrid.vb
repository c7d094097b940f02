' Shows the list of rate-change dates in a two-column grid of day and description, and keeps the
' form's other grids in step with the chosen day. SetupgrdDay fills the grid from the business
' layer. When the user moves to another row or edits one, pending changes are applied, the
' selected date, description and row are stored in shared form fields, and the room type and
' discount grids are rebuilt for that date. The m_bLoading flag mutes these handlers while the
' grid is being filled. Pressing Delete on a dated row removes that date's rate changes, sends a
' sync message to each licensed channel, then reloads the form.
Option Compare Text
Option Explicit On

Imports System.Data
Imports C1.Win.C1FlexGrid
Imports System.Diagnostics

Imports BelroVan.Business
Imports System.Linq
Imports BelroVan.Application

Partial Public Class frmSetTWOverrideRate
    Inherits System.Windows.Forms.Form

#Region "Global Variables"


#End Region

#Region "grdDay"
#Region "Setup"
    ''' <summary>
    ''' Rebuilds the grid from scratch and then reselects m_Selected_Row, so a reload brings the
    ''' user back to the row they last chose.
    ''' </summary>
    Private Sub SetupgrdDay()

        Dim iRow As Integer
        Dim bLoading As Boolean
        ' Keeps the caller's loading state so that, if this runs inside another load, the flag
        ' stays set after it returns.
        bLoading = m_bLoading
        m_bLoading = True
        m_bGaveWarning = False

        With grdDay
            ' Starts with one header row and one blank row, which the loop below fills and pushes
            ' down.
            .Cols.Count = 2
            .Rows.Count = 2
            .Rows.Fixed = 1
            .Cols.Fixed = 0


            m_dtPrimary = BelroVan.Business.TwoWay.TWRateChange("")

            m_dtDates = BelroVan.Business.TwoWay.TWRateChangeList

            .Styles.EmptyArea.BackColor = Color.White
            .Styles.Focus.BackColor = Color.White
            .Styles.Focus.ForeColor = Color.Black

            With grdDay.GetCellRange(0, 0, 0, 0)
                .StyleNew.BackColor = Color.FromArgb(55, 87, 119)
                .StyleNew.ForeColor = Color.FromArgb(255, 255, 255)
                .StyleNew.TextAlign = TextAlignEnum.CenterCenter
            End With
            With grdDay.GetCellRange(0, 1, 0, 1)
                .StyleNew.BackColor = Color.FromArgb(55, 87, 119)
                .StyleNew.ForeColor = Color.FromArgb(255, 255, 255)
                .StyleNew.TextAlign = TextAlignEnum.LeftCenter
            End With


            .Cols(0).AllowEditing = True
            .Cols(0).Width = 80
            .Cols(0).Format = Business.Globals.VM_Date.VM_DateInfo.dtShortFormat
            .Cols(1).AllowEditing = True
            .Cols(1).Width = 155

            grdDay.Item(0, 0) = m_sMsg_3_UC_DAY
            grdDay.Item(0, 1) = m_sMsg_11_UC_DESCRIPTION

            .Cols(0).DataType = GetType(Date)
            .Cols(1).DataType = GetType(String)

            ' Doubles the header height, which leaves room for the caption text.
            grdDay.Rows(0).Height = 2 * grdDay.Rows.DefaultSize

            ' Each pass adds a row and then writes into row iRow + 1, so a blank row always stays
            ' at the end. For example, with three dates the grid ends with 5 rows: the header,
            ' rows 1 to 3 with data, and a blank row 4 for entering a new date.
            For iRow = 0 To m_dtDates.Rows.Count - 1
                .Rows.Add()
                grdDay.Item(iRow + 1, 0) = m_dtDates.Rows(iRow)("AvailDate")
                grdDay.Item(iRow + 1, 1) = m_dtDates.Rows(iRow)("Description")


                ' Only the grid text is replaced with the localized message; m_dtDates keeps the
                ' stored description.
                If m_dtDates.Rows(iRow)("Description") = "Rev Mgmt" Then
                    grdDay.Item(iRow + 1, 1) = m_sMsg_Rev_Mgmt
                ElseIf m_dtDates.Rows(iRow)("Description") = "Yield Mgmt" Then
                    grdDay.Item(iRow + 1, 1) = m_sMsg_10_Yield_Mgmt

                End If
                .Rows(iRow + 1).AllowEditing = True

            Next iRow

            grdDay.Select(m_Selected_Row, 1, True)

        End With
        m_bLoading = bLoading
    End Sub

#End Region

#Region "Events"
    ''' <summary>
    ''' Acts only when the new row holds a different date, so moving between columns of the same row
    ''' does nothing.
    ''' </summary>
    Private Sub grdDay_AfterRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles grdDay.AfterRowColChange


        If (m_bLoading = False) Then

            If IsDate(Trim(grdDay.Item(e.NewRange.r1, 0))) Then
                Dim TempDate As Date
                TempDate = CDate(Trim(grdDay.Item(e.NewRange.r1, 0)))

                If m_SelectedDate <> CDate(TempDate) Then
                    ' Applies pending edits before the selection changes, so they are saved
                    ' against the date that was selected when they were made.
                    Call ApplyChanges()
                    m_SelectedDate = TempDate
                    m_SelectedDesc = Trim(grdDay.Item(e.NewRange.r1, 1))
                    m_Selected_Row = e.NewRange.r1
                    m_bGaveWarning = False
                    Call SetupgrdRoomTypeConfig()
                    Call SetupgrdDiscounts()

                End If

            Else
                Call ApplyChanges()


                m_bGaveWarning = False
                m_SelectedDate = Globals.VM_Date.gdatDefaultDate
                m_SelectedDesc = ""
                Call SetupgrdRoomTypeConfig()
                Call SetupgrdDiscounts()
            End If
        End If


    End Sub


    ''' <summary>
    ''' Looks up the grid row whose day matches DateGr as a short date string and sends that row's
    ''' description to the business layer. If the date is not after the default date, an empty
    ''' description is sent.
    ''' </summary>
    Private Sub Update_Description(ByVal DateGr As Date)
        Dim RowFound As Integer
        Dim sDescription As String = ""
        Dim DateNull As Date = Globals.VM_Date.gdatDefaultDate


        If grdDay.Rows.Count > 0 Then
            If DateGr > DateNull Then
                RowFound = grdDay.FindRow(DateGr.ToShortDateString(), 0, 0, True, True, True)
                If Not IsNothing(grdDay.Item(RowFound, 1)) Then
                    sDescription = CStr(grdDay.Item(RowFound, 1))
                End If
            End If
        End If
        Call BelroVan.Business.TwoWay.TW_UpdateDescInRateChange(sDescription, DateGr)


    End Sub

    ''' <summary>
    ''' Unlike a row change, this applies changes only when bChangesMade is set, and it saves the
    ''' description only when the date or description differs from the stored selection. The
    ''' dependent grids are rebuilt in either case.
    ''' </summary>
    Private Sub grdDay_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdDay.AfterEdit

        If (m_bLoading = False) Then
            If IsDate(Trim(grdDay.Item(e.Row, 0))) Then

                If (bChangesMade = True) Then
                    Call ApplyChanges()
                End If

                If m_SelectedDate <> CDate(Trim(grdDay.Item(e.Row, 0))) OrElse m_SelectedDesc <> Trim(grdDay.Item(e.Row, 1)) Then
                    m_SelectedDate = CDate(Trim(grdDay.Item(e.Row, 0)))
                    m_SelectedDesc = Trim(grdDay.Item(e.Row, 1))
                    m_Selected_Row = e.Row


                    Call Update_Description(CDate(Trim(grdDay.Item(e.Row, 0))))
                End If

                Call SetupgrdRoomTypeConfig()
                Call SetupgrdDiscounts()
            Else
                m_SelectedDate = Globals.VM_Date.gdatDefaultDate
                m_SelectedDesc = ""
                Call SetupgrdRoomTypeConfig()
                Call SetupgrdDiscounts()
            End If

            ' Editing the blank last row turns it into data, so a new blank row is added to keep
            ' one free for entry.
            If e.Row = grdDay.Rows.Count - 1 Then grdDay.Rows.Add()
        End If

    End Sub


    Private Sub grdDay_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grdDay.KeyDown

        Dim sMsg As String
        ' Reacts only when the current row holds a date, so the blank entry row cannot be deleted
        ' this way.
        If e.KeyCode = Windows.Forms.Keys.Delete AndAlso IsDate(Trim(grdDay.Item(grdDay.Row, 0))) Then

            sMsg = m_sMsg_16_Delete_Peak_Date & " " & CDate(grdDay.Item(grdDay.Row, 0)).ToShortDateString & "?"
            If MsgBox(sMsg, MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

                Dim mDate As Date = CDate(grdDay.Item(grdDay.Row, 0))
                Call BelroVan.Business.TwoWay.RemoveTWRateChanges(CDate(grdDay.Item(grdDay.Row, 0)))
                grdDay.Rows.Remove(grdDay.Row)
                ' Marks the pending room type and discount rows as unchanged and clears
                ' bChangesMade, so the reload below does not write edits made for the deleted
                ' date.
                m_PC.AcceptChanges()
                m_dtRT.AcceptChanges()
                bChangesMade = False

                'NetSync Process for TW Delete Peak Date
                Try
                    Dim sAddDelData As String
                    ' Both the start and end fields are the deleted date, followed by 0 and an
                    ' empty last field. The backslashes make the slashes literal, so the current
                    ' culture's date separator does not change the text.
                    sAddDelData = Format(mDate.Date, "MM\/dd\/yy") & "~" & Format(mDate.Date, "MM\/dd\/yy") & "~0~" & ""

                    ' Each license flag is checked on its own, so the same payload goes to every
                    ' channel that is enabled.
                    If Globals.LicenseKey.CRBestWestern2 = True Then
                        Globals.DeviceServer.sbSend(enFNCodesToTW.BestWestern_Net_Sync_Rate, sAddDelData)
                    End If
                    If Globals.LicenseKey.CRExpedia = True Then
                        Globals.DeviceServer.sbSendEX(enFNCodesToEX.BestWestern_Net_Sync_Rate, sAddDelData)
                    End If
                    If Globals.LicenseKey.CRSynXis = True Then
                        Globals.DeviceServer.sbSendSY(enFNCodesToSY.BestWestern_Net_Sync_Rate, sAddDelData)
                    End If
                    If Globals.LicenseKey.CRTravelClick = True Then
                        Globals.DeviceServer.sbSendTC(enFNCodesToTC.BestWestern_Net_Sync_Rate, sAddDelData)
                    End If
                    If Globals.LicenseKey.CRGenaRes = True Then
                        Globals.DeviceServer.sbSendGR(enFNCodesToGR.BestWestern_Net_Sync_Rate, sAddDelData)
                    End If
                    If Globals.LicenseKey.CRInnLink = True Then
                        Globals.DeviceServer.sbSendIL(enFNCodesToIL.BestWestern_Net_Sync_Rate, sAddDelData)
                    End If
                    If Globals.LicenseKey.CRWindSurfer = True Then
                        Globals.DeviceServer.sbSendWI(enFNCodesToWI.BestWestern_Net_Sync_Rate, sAddDelData)
                    End If
                    If Globals.LicenseKey.CREZ_Yield = True Then
                        Globals.DeviceServer.sbSendEY(enFNCodesToEY.BestWestern_Net_Sync_Rate, sAddDelData)
                    End If
                    If Globals.LicenseKey.CRMakeRes = True Then
                        Globals.DeviceServer.sbSendMR(enFNCodesToMR.BestWestern_Net_Sync_Rate, sAddDelData)
                    End If
                    If Globals.LicenseKey.CRPegasus = True Then
                        Globals.DeviceServer.sbSendPG(enFNCodesToPG.BestWestern_Net_Sync_Rate, sAddDelData)
                    End If
                    If Globals.LicenseKey.CRReservIT = True Then
                        Globals.DeviceServer.sbSendIP(enFNCodesToIP.BestWestern_Net_Sync_Rate, sAddDelData)
                    End If
                    If Globals.LicenseKey.CRSiteMinder = True OrElse Globals.LicenseKey.CRSiteMinder2 = True Then
                        Globals.DeviceServer.sbSendSM(enFNCodesToSM.BestWestern_Net_Sync_Rate, sAddDelData)
                    End If
                    If Globals.LicenseKey.CRBelroVan = True Then
                        Globals.DeviceServer.sbSendVM(enFNCodesToVM.BestWestern_Net_Sync_Rate, sAddDelData)
                    End If
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.OkOnly, m_sMsg_16_PRATE_Sync_Error)
                End Try

                ' Runs the form's load routine again so that every grid is rebuilt without the
                ' deleted date.
                Call frmSetTWOverrideRate_Load(Nothing, Nothing)

            End If
        End If
    End Sub


#End Region
#End Region
End Class
