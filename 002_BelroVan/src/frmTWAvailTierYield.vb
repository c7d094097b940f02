' Lets the user pick a date range, days of the week, a tier level and a set of room types, then
' sends one tier update per chosen room type and date. On load the dates are clamped to the
' accounting date, the tier combo is filled, and the grid gets one row per room type counted in
' occupancy. On OK the grid's checked rows are copied into iRoomTypesArray and GetDatesInPeriod
' fills sDatesArray with the dates whose weekday box is ticked. CreateRecordFor_SendUpdateTier
' then walks both arrays and calls RevMan.SendUpdateTier for each pair. These form-level arrays
' carry data between those three methods, so they must run in that order.
Option Compare Text

Imports System.Collections.Specialized
Imports BelroVan.Business

Public Class frmTWAvailTierYield

    'translation
    Public m_sMsg_Please_select_the_tier_le As String = "Please select the tier level"
    Public m_sMsg_APPLY As String = "APPLY"
    Public m_sMsg_VM_RT As String = "VM_RT"
    Public m_sMsg_Description As String = "Description"
    Public m_sMsg_Base As String = "Base"
    Public m_sMsg_Tier As String = "Tier"
    Public m_sMsg_0x95245af3_Processing As String = "Processing"

    Private m_bLoading As Boolean
    Private m_dtRT As New DataTable
    Private marrRoomType As ArrayList

    Public Sub New()
        InitializeComponent()
        Globals.Translate.TranslateForm(Me)
    End Sub

    ''' <summary>
    ''' The range the user edits; the audit date is the earliest day a range may start.
    ''' </summary>
    Dim m_StartDate As DateTime
    Dim m_EndDate As DateTime
    Dim m_AuditDate As DateTime

    ''' <summary>
    ''' Filled by GetDatesInPeriod and read by CreateRecordFor_SendUpdateTier; slots that are not
    ''' filled stay Nothing and are skipped there.
    ''' </summary>
    Dim sDatesArray() As String
    Dim iDatesArray_Count As Integer

    ''' <summary>
    ''' Filled by pbOK_Click with the IDs of checked rows; slots that are not filled stay 0 and are
    ''' skipped by the send loop.
    ''' </summary>
    Dim iRoomTypesArray() As Integer
    Dim iRoomTypesArray_Count As Integer

    ''' <summary>
    ''' Set while pbOK_Click is sending, so a click that arrives during Application.DoEvents returns
    ''' at once.
    ''' </summary>
    Private m_bSending As Boolean

    Public Property StartDate() As Date
        Get
            Return m_StartDate
        End Get
        Set(ByVal Value As Date)
            ' Trim time component.
            m_StartDate = Value.Date
        End Set
    End Property

    Public Property EndDate() As Date
        Get
            Return m_EndDate
        End Get
        Set(ByVal Value As Date)
            ' Trim time component.
            m_EndDate = Value.Date
        End Set
    End Property

    Private Sub pbStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbStart.Click
        ' Position 56 marks the calendar as the start-date picker; Cal1_DateChanged reads
        ' Location.Y to know which box to fill.
        Cal1.Top = 56
        Cal1.Left = 88
        Cal1.Visible = Not Cal1.Visible
        Cal1.Enabled = Not Cal1.Enabled
        If Cal1.Visible = True Then
            Cal1.BringToFront()
            If IsDate(Trim(txtDtFrom.Text)) Then
                Cal1.SetDate(Trim(txtDtFrom.Text))
            Else
                Cal1.SetDate(Utility.AccountingTimeStamp())
            End If
            Cal1.BringToFront()
        End If

    End Sub

    Private Sub Cal1_DateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateSelected
        ' Y=56 means the calendar was opened by pbStart and Y=96 by pbEnd, so only the matching
        ' text box is written.
        Select Case Cal1.Location.Y
            Case 56
                txtDtFrom.Text = e.Start.ToShortDateString
            Case 96
                txtDtTo.Text = e.End.ToShortDateString
        End Select

        ' Make sure the start date isn't before the audit date.
        If IsDate(Trim(txtDtFrom.Text)) Then m_StartDate = Trim(txtDtFrom.Text)
        ' For example, with an audit date of the 10th, picking the 5th as the start resets it to
        ' the 10th, and an end of the 8th is then moved up to the 10th as well.
        If m_AuditDate > m_StartDate Then
            m_StartDate = m_AuditDate
        End If

        If IsDate(Trim(txtDtTo.Text)) Then m_EndDate = Trim(txtDtTo.Text)
        If m_StartDate > m_EndDate Then
            m_EndDate = m_StartDate
        End If

        ' Adjust time component.
        txtDtFrom.Text = m_StartDate.ToShortDateString
        txtDtTo.Text = m_EndDate.ToShortDateString
        Cal1.Visible = False
        Cal1.Enabled = False
        Cal1.SendToBack()
    End Sub

    Private Sub frmTWAvailTierYield_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Marks that the form is still being set up for the rest of this handler.
            m_bLoading = True

            ' Setup initial conditions.
            m_AuditDate = Utility.AccountingTimeStamp.Date
            ' Unset properties hold Date.MinValue and so are always earlier than the audit date;
            ' in that case the range becomes the audit date plus 13 days, a 14-day span.
            If m_StartDate < m_AuditDate Then
                m_StartDate = m_AuditDate
            End If
            If m_EndDate < m_AuditDate Then
                m_EndDate = m_StartDate.AddDays(13)
            End If

            ' Restore date range.
            txtDtFrom.Text = m_StartDate.ToShortDateString
            txtDtTo.Text = m_EndDate.ToShortDateString

            Call SetupComboBox()
            Call SetupGrid()

            m_bLoading = False
        Catch exc As Exception
            MsgBox(exc.Message)
        End Try
    End Sub

    Private Sub SetupComboBox()
        ' The item index is the tier number: Base is 0 and "Tier 1" to "Tier 9" are 1 to 9, and
        ' pbOK_Click passes SelectedIndex straight through as iTier.
        cboTier.Items.Add(m_sMsg_Base)
        cboTier.Items.Add(m_sMsg_Tier + " 1")
        cboTier.Items.Add(m_sMsg_Tier + " 2")
        cboTier.Items.Add(m_sMsg_Tier + " 3")
        cboTier.Items.Add(m_sMsg_Tier + " 4")
        cboTier.Items.Add(m_sMsg_Tier + " 5")
        cboTier.Items.Add(m_sMsg_Tier + " 6")
        cboTier.Items.Add(m_sMsg_Tier + " 7")
        cboTier.Items.Add(m_sMsg_Tier + " 8")
        cboTier.Items.Add(m_sMsg_Tier + " 9")

        ' No tier is chosen at first, so pbOK_Click insists on a choice.
        cboTier.SelectedIndex = -1
    End Sub

    Private Sub SetupGrid()
        Dim row As Integer
        Dim LD_RT As New ListDictionary
        Dim ListDic_Empty As New ListDictionary
        grdTWRT.Clear()
        grdTWRT.Rows.Count = 1

        ' The blank entry under ID 0 goes first so the DataMap built below has an empty item.
        marrRoomType = Utility.BuildComboArray("RoomTypeConfig", "RoomType", "RoomTypeID", , , "IncludeInOcc=1", , True)
        marrRoomType.Insert(0, New ComboArray("", 0))

        m_dtRT = Globals.SQLServer.ExecSQLReturnDT("Select RoomTypeID,RoomType,Description From RoomTypeConfig Where IncludeInOcc=1  ORDER BY RoomType", "NewTable")
        row = 0
        ' Column 0 holds the hidden RoomTypeID, column 1 the editable Apply check box, column 2
        ' the room type code and column 3 its description.
        grdTWRT.Cols.Count = 4
        grdTWRT.Rows.Count = m_dtRT.Rows.Count + 1

        grdTWRT.Cols(0).AllowEditing = False
        grdTWRT.Cols(0).Visible = False
        grdTWRT.Cols(1).AllowEditing = True
        grdTWRT.Cols(1).Visible = True
        grdTWRT.Cols(2).AllowEditing = False
        grdTWRT.Cols(3).AllowEditing = False

        grdTWRT.Cols(1).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdTWRT.Cols(2).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdTWRT.Cols(3).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter

        grdTWRT.Cols(1).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
        grdTWRT.Cols(2).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

        grdTWRT.Cols(1).Width = 60
        grdTWRT.Cols(2).Width = 60
        grdTWRT.Cols(3).Width = 200

        grdTWRT(0, 1) = m_sMsg_APPLY
        grdTWRT(0, 2) = m_sMsg_VM_RT
        grdTWRT(0, 3) = m_sMsg_Description

        PaintGrid(grdTWRT, 0, 1, 0, grdTWRT.Cols.Count - 1)

        grdTWRT.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.SingleColumn
        grdTWRT.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.Corner

        row = 0

        grdTWRT.Cols(0).DataType = GetType(Integer)
        grdTWRT.Cols(1).DataType = GetType(Boolean)
        grdTWRT.Cols(2).DataType = GetType(String)
        grdTWRT.Cols(3).DataType = GetType(String)

        ' Row 0 is the header, so data row n of the table lands in grid row n+1.
        While row < m_dtRT.Rows.Count
            grdTWRT.Rows.Add()

            grdTWRT(row + 1, 0) = CInt(m_dtRT.Rows(row).Item("RoomTypeID"))
            grdTWRT(row + 1, 1) = False
            grdTWRT(row + 1, 2) = CStr(m_dtRT.Rows(row).Item("RoomType"))
            grdTWRT(row + 1, 3) = CStr(m_dtRT.Rows(row).Item("Description"))
            row = row + 1
        End While
        ' Rows.Add above appends beyond the count set earlier, so this trims the grid back to the
        ' header plus one row per room type.
        grdTWRT.Rows.Count = row + 1

        ' Maps each room type ID to its trimmed description; this map is used as column 2's
        ' DataMap.
        For Each oCombo As ComboArray In marrRoomType
            LD_RT.Add(oCombo.ID, Trim(oCombo.Description))
        Next
        grdTWRT.Cols(2).DataMap = LD_RT
        grdTWRT.Rows(0).Height = 2 * grdTWRT.Rows.DefaultSize

    End Sub

    Private Sub pbCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.Click
        Me.Close()

    End Sub

    Private Sub pbCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave
        ' The hover handlers switch between the "_B" image on enter and the "_G" image on leave.
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_G")
    End Sub

    Private Sub pbCancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_B")
    End Sub

    Private Sub pbOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.Click

        Dim row As Int32
        Dim iRoomTypeID As Int32
        Dim iTier As Integer

        If m_bSending Then Exit Sub

        If cboTier.SelectedIndex = -1 Then
            MsgBox(m_sMsg_Please_select_the_tier_le)
            Exit Sub
        End If

        If grdTWRT.Rows.Count > 0 Then
            ' Sized from the row count, the header included, so it always has room for every
            ' checked row.
            ReDim iRoomTypesArray(grdTWRT.Rows.Count)
        End If


        m_bSending = True
        Cursor.Current = Cursors.WaitCursor

        ' The audit date is read again here so that the clamping below uses the current accounting
        ' date.
        Me.m_AuditDate = Utility.AccountingTimeStamp.Date

        ' If either text box holds no valid date, nothing is sent, but the form still closes
        ' below.
        If IsDate(Trim(txtDtFrom.Text)) Then
            m_StartDate = CDate(Trim(txtDtFrom.Text))

            ' Make sure the start date isn't before the audit date.
            If m_AuditDate > m_StartDate Then
                m_StartDate = m_AuditDate
            End If

            If IsDate(Trim(txtDtTo.Text)) Then
                m_EndDate = CDate(Trim(txtDtTo.Text))

                If m_StartDate > m_EndDate Then
                    m_EndDate = m_StartDate
                End If

                iTier = cboTier.SelectedIndex

                iRoomTypesArray_Count = 0
                ' Starts at 1 to skip the header; each row whose Apply box is ticked adds its
                ' hidden RoomTypeID to the array.
                For row = 1 To grdTWRT.Rows.Count - 1
                    If grdTWRT(row, 1) = True Then
                        iRoomTypeID = CInt(grdTWRT(row, 0))

                        iRoomTypesArray(iRoomTypesArray_Count) = iRoomTypeID
                        iRoomTypesArray_Count = iRoomTypesArray_Count + 1
                    End If
                Next
                Call CreateRecordFor_SendUpdateTier(m_StartDate, m_EndDate, iTier)
            End If
        End If

        Cursor.Current = Cursors.Arrow
        m_bSending = False
        ' The form closes after every path that gets past the tier check.
        Me.Close()
    End Sub
    Private Sub pbOK_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseLeave
        pbOK.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbOK_G")
    End Sub

    Private Sub pbOK_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseEnter
        pbOK.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbOK_B")
    End Sub

    Private Sub pbEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbEnd.Click
        Cal1.Top = 96
        Cal1.Left = 88
        Cal1.Visible = Not Cal1.Visible
        Cal1.Enabled = Not Cal1.Enabled
        If Cal1.Visible = True Then
            Cal1.BringToFront()
            If IsDate(Trim(txtDtTo.Text)) Then
                Cal1.SetDate(Trim(txtDtTo.Text))
            ElseIf IsDate(Trim(txtDtFrom.Text)) Then
                Cal1.SetDate(Trim(txtDtFrom.Text))
            Else
                Cal1.SetDate(Utility.AccountingTimeStamp())
            End If
            Cal1.BringToFront()
        End If
    End Sub

    Private Sub grdTWRT_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdTWRT.AfterEdit

    End Sub
    ''' <summary>
    ''' Sends the tier for every pair of a room type from iRoomTypesArray and a date from
    ''' sDatesArray. For example, two checked room types and a week with Monday and Friday ticked
    ''' make four calls.
    ''' </summary>
    Private Sub CreateRecordFor_SendUpdateTier(ByVal dDateStart As Date, ByVal dDateEnd As Date, ByVal iTier As Integer)

        Dim dRevMan1 As New frmTierYield()
        Dim s As String
        Dim dDate As DateTime
        Dim iRoomTypeID As Int32

        ' Must run first, because the loop below reads sDatesArray.
        Call GetDatesInPeriod(dDateStart, dDateEnd)

        txtDebug.Visible = True
        For Each iRoomTypeID In iRoomTypesArray
            ' Skips the zero slots left at the end of iRoomTypesArray.
            If iRoomTypeID > 0 Then
                For Each s In sDatesArray
                    ' Skips the unused slots at the end of sDatesArray.
                    If Len(s) > 0 Then
                        dDate = s
                        Cursor.Current = Cursors.WaitCursor
                        RevMan.SendUpdateTier(dDate, iRoomTypeID, iTier)
                        txtDebug.Text = m_sMsg_0x95245af3_Processing + "..." + vbCrLf + "RoomTypeID=" + CStr(iRoomTypeID) + vbCrLf + "Date=" + s + vbCrLf + "Tier=" + CStr(iTier)
                        Cursor.Current = Cursors.Default
                        ' Lets the debug box repaint between calls, and lets other events run
                        ' during the loop, which is why m_bSending exists.
                        Application.DoEvents()

                    End If
                Next
            End If
        Next
        txtDebug.Text = ""
        txtDebug.Visible = False
    End Sub

    ''' <summary>
    ''' Fills sDatesArray with each date from dFrom to dTo, both ends included, whose weekday box is
    ''' ticked, storing each as text. For example, three days of which only one is a Sunday with
    ''' only Sunday ticked give one filled slot, and the other two stay Nothing.
    ''' </summary>
    Private Sub GetDatesInPeriod(ByVal dFrom As Date, ByVal dTo As Date)
        Dim dummyDate As Date
        Dim daysBetween As Int32
        Dim iDayPtr As Int32

        daysBetween = CInt(DateDiff(DateInterval.Day, dFrom, dTo))
        ' A negative span leaves the array as it was; pbOK_Click always makes dTo no earlier than
        ' dFrom, so this does not happen there.
        If daysBetween >= 0 Then
            ReDim sDatesArray(0 To daysBetween)

        End If

        iDatesArray_Count = 0
        ' The array is sized for every day, but only accepted dates are packed at the front.
        For iDayPtr = 0 To daysBetween
            dummyDate = DateAdd("d", iDayPtr, dFrom)
            If IsValidDate(CStr(dummyDate.DayOfWeek)) = True Then
                sDatesArray(iDatesArray_Count) = dummyDate
                iDatesArray_Count = iDatesArray_Count + 1
            End If
        Next

    End Sub

    ''' <summary>
    ''' Returns True when the box for the given weekday is ticked. The day arrives as the text of
    ''' its DayOfWeek value and is compared against each DayOfWeek member in turn, and the first
    ''' match exits. With no boxes ticked, every date is rejected.
    ''' </summary>
    Private Function IsValidDate(ByVal sDayOfWeek As String) As Boolean
        IsValidDate = False
        If ChkSunday.Checked = True Then

            If sDayOfWeek = DayOfWeek.Sunday Then
                IsValidDate = True
                Exit Function
            End If
        End If

        If chkMonday.Checked = True Then
            If sDayOfWeek = DayOfWeek.Monday Then
                IsValidDate = True
                Exit Function
            End If
        End If
        If ChkTuesday.Checked = True Then
            If sDayOfWeek = DayOfWeek.Tuesday Then
                IsValidDate = True
                Exit Function
            End If
        End If
        If ChkWednesday.Checked = True Then
            If sDayOfWeek = DayOfWeek.Wednesday Then
                IsValidDate = True
                Exit Function
            End If
        End If
        If ChkThursday.Checked = True Then


            If sDayOfWeek = DayOfWeek.Thursday Then
                IsValidDate = True
                Exit Function
            End If
        End If

        If ChkFriday.Checked = True Then


            If sDayOfWeek = DayOfWeek.Friday Then
                IsValidDate = True
                Exit Function
            End If
        End If

        If ChkSaturday.Checked = True Then


            If sDayOfWeek = DayOfWeek.Saturday Then
                IsValidDate = True
                Exit Function
            End If
        End If

    End Function
End Class
