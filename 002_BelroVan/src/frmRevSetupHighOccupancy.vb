' Lets the user review and edit high-occupancy entries over a date range: a date, a reason text
' and a one-time-event flag. On load, the range defaults to the first of the month of the day
' before the accounting date, through that day. Rows come from GetHighOcc into a DataTable bound
' to the grid. Any grid edit sets the row's Modif column to 1. Save writes back only those flagged
' rows and runs before every refresh and when the form closes, so edits are stored before the
' table is replaced. One calendar control serves both date buttons, and its Left position (30 or
' 200) tells the selection handler which text box to fill.
Option Compare Text
#Region " Imports "

Option Explicit On
Imports C1.Win.C1TrueDBGrid
Imports System.Globalization

Imports BelroVan.Business
Imports BelroVan.Business.RevMan
Imports BelroVan.Business.Utility
Imports BelroVan.Business.Globals
#End Region
Public Class frmRevSetupHighOccupancy

#Region " Windows API Functions - Constants & Declares "

    ''' <summary>
    ''' Message and caption texts; the caption fields become grid column headings in LoadHighOcc.
    ''' </summary>
    Public m_sMsg_Caught_Exp As String = "Caught exception"
    Public m_sMsg_End_Date_Wrong As String = "End date Should not greater than Start date."
    Public m_sMsg_Select_Dates As String = "Select Start date & End date."
    Public m_sMsg_Reason_Max As String = "The Reason should be maximum 50 Characters."
    Public m_sMsg_Reason_Empty As String = "The Reason can not be empty."
    Public m_sMsg_Caption_Date As String = "Date"
    Public m_sMsg_Caption_Reason As String = "Reason"
    Public m_sMsg_Caption_One As String = "One Time Event"

#End Region

#Region " Variables & Objects "

    ''' <summary>
    ''' The table currently bound to the grid, replaced by each LoadHighOcc. Columns are used by
    ''' position: 0 is hidden, 1 is the date, 2 the reason, 3 the one-time flag and 4 Modif.
    ''' </summary>
    Dim dtHighOcc As DataTable
    Dim m_StartDate As Date
    Dim m_EndDate As Date
    Dim dtGeneralSettings As DataTable = New DataTable
    ''' <summary>
    ''' Accounting date captured at load; a picked end date must fall strictly before it.
    ''' </summary>
    Private dAutitDate As Date

#End Region

#Region " Windows Form Designer generated code "

#End Region

#Region " Event Handling "

    Private Sub frmRevSetupHighOccupancy_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim dt As Date

        Globals.Translate.TranslateForm(Me)
        dAutitDate = AccountingTimeStamp.Date
        ' Starts on the first of the month containing the day before the accounting date. If the
        ' accounting date is the first of a month, the range is the whole previous month.
        dt = New Date(dAutitDate.AddDays(-1).Year, dAutitDate.AddDays(-1).Month, 1)
        Me.txtStartDate.Text = Format(dt, VM_Date.VM_DateInfo.dtShortFormat)
        Me.txtEndDate.Text = Format(dAutitDate.AddDays(-1), VM_Date.VM_DateInfo.dtShortFormat)

        ' The text values are passed to Date parameters by implicit conversion.
        LoadHighOcc(Me.txtStartDate.Text, Me.txtEndDate.Text)
    End Sub

    ''' <summary>
    ''' Saves pending edits on close. A failure is only shown in a message box, and the base
    ''' OnClosed still runs.
    ''' </summary>
    Protected Overrides Sub OnClosed(ByVal e As System.EventArgs)
        Try
            Save()
        Catch exp As Exception
            MsgBox(m_sMsg_Caught_Exp & ": " & exp.Message)
        End Try
        MyBase.OnClosed(e)
    End Sub


    Private Sub Save()
        Try
            Dim row As DataRowView
            Dim view As New DataView(dtHighOcc)
            ' CurrentRows leaves out deleted rows, and the row filter keeps only rows an edit has
            ' flagged.
            view.RowStateFilter = DataViewRowState.CurrentRows
            view.RowFilter = "Modif=1"
            For Each row In view
                ' A flagged row marked as a one-time event with an empty reason is skipped. Rows
                ' without the flag are saved even with an empty reason.
                If row(3) = True Then
                    If Len(row(2)) = 0 Then Continue For
                End If
                ' Passes the date, reason and flag by column position.
                Call RevMgmt_Setups_HighOcc_InsertUpdateRecord(row(1), row(2), row(3))
            Next
        Catch exp As Exception
            ' Rethrows so the caller, OnClosed or the refresh button, reports the error.
            Throw
        End Try

    End Sub

#End Region

#Region " Functions & Subs "

    Public Sub LoadHighOcc(ByVal dtStartDate As Date, ByVal dtEndDate As Date)

        dtHighOcc = GetHighOcc(dtStartDate, dtEndDate)

        With Me.grdHighOcc
            .DataSource = dtHighOcc
            .Rebind(True)
            .AllowAddNew = False
            .AllowColMove = False
            .HeadingStyle.BackColor = GridHeaderBkgrColor
            .HeadingStyle.ForeColor = GridHeaderTextColor
            .RecordSelectorStyle.BackColor = GridIndicatorColColor
            .BackColor = GridBkgrColor
            ' Columns 0 and 4 are hidden; column 4 is only the edit-tracking flag.
            .Splits(0).DisplayColumns(0).Visible = False
            .Splits(0).DisplayColumns(1).Width = 100
            .Splits(0).DisplayColumns(2).Width = 300
            .Splits(0).DisplayColumns(3).Width = 100
            .Splits(0).DisplayColumns(4).Visible = False

            .Splits(0).DisplayColumns(0).AllowSizing = False
            .Splits(0).DisplayColumns(1).AllowSizing = False
            .Splits(0).DisplayColumns(2).AllowSizing = False
            .Splits(0).DisplayColumns(3).AllowSizing = False
            .Splits(0).DisplayColumns(4).AllowSizing = False

            .Splits(0).DisplayColumns(1).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(2).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(3).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(4).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center


            .Columns(1).Caption = m_sMsg_Caption_Date
            .Columns(2).Caption = m_sMsg_Caption_Reason
            .Columns(3).Caption = m_sMsg_Caption_One
            .Columns(4).Caption = "Modif"


            .Splits(0).ColumnCaptionHeight = 30

            .Columns(3).ValueItems.Presentation = PresentationEnum.CheckBox
            ' Locks the date column so its values cannot be edited in the grid.
            .Splits(0).DisplayColumns(1).Locked = True
            .Columns("Date").NumberFormat = "Short Date"
        End With

    End Sub

#End Region

#Region " Button Events "

    Private Sub pbRefresh_C_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh_C.Click
        Try
            ' Saves before validating, so edits persist even when the new range is rejected.
            Save()
            If Not Me.txtStartDate.Text = "" And Not Me.txtEndDate.Text = "" Then
                ' CDate throws on text that is not a date; the handler below shows that as a
                ' message.
                If CDate(Me.txtStartDate.Text) <= CDate(Me.txtEndDate.Text) Then
                    LoadHighOcc(CDate(Me.txtStartDate.Text), CDate(Me.txtEndDate.Text))
                Else
                    MsgBox(m_sMsg_End_Date_Wrong)
                End If

            Else
                MsgBox(m_sMsg_Select_Dates)
            End If

        Catch exp As Exception
            MsgBox(m_sMsg_Caught_Exp & ": " & exp.Message)
        End Try

    End Sub

#End Region

#Region " Calendar "

    ''' <summary>
    ''' Each click toggles the calendar. Left = 30 marks it as picking the start date, and it opens
    ''' on the current start date when that text parses.
    ''' </summary>
    Private Sub pbStart_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbStart.Click
        With Me
            .Cal1.Top = 45
            .Cal1.Left = 30
            .Cal1.Visible = Not .Cal1.Visible
            .Cal1.Enabled = Not .Cal1.Enabled
            If .Cal1.Visible Then
                .Cal1.BringToFront()
                If IsDate(Trim(.txtStartDate.Text)) Then
                    .Cal1.SetDate(Trim(.txtStartDate.Text))
                End If
                .Cal1.BringToFront()
            End If
        End With

    End Sub

    ''' <summary>
    ''' Same as the start button, but Left = 200 marks the end date.
    ''' </summary>
    Private Sub pbEnd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbEnd.Click
        With Me
            .Cal1.Top = 45
            .Cal1.Left = 200
            .Cal1.Visible = Not .Cal1.Visible
            .Cal1.Enabled = Not .Cal1.Enabled
            If .Cal1.Visible Then
                .Cal1.BringToFront()
                If IsDate(Trim(.txtEndDate.Text)) Then
                    .Cal1.SetDate(Trim(.txtEndDate.Text))
                End If
                .Cal1.BringToFront()
            End If
        End With

    End Sub

    Private Sub Cal1_DateSelected(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateSelected

        ' Location.X equals the Left value set by whichever button opened the calendar.
        Select Case Me.Cal1.Location.X
            Case 30
                ' A start date is accepted only if it is not after the current end date; otherwise
                ' it is ignored, though the calendar still closes.
                If CDate(e.Start.ToShortDateString) <= CDate(Me.txtEndDate.Text) Then
                    Me.txtStartDate.Text = e.Start.ToShortDateString
                    m_StartDate = Me.txtStartDate.Text
                End If
            Case 200
                ' An end date is accepted only if it is before the accounting date, so the latest
                ' allowed value is the day before.
                If CDate(e.End.ToShortDateString) < dAutitDate Then

                    Me.txtEndDate.Text = e.End.ToShortDateString
                    m_EndDate = Me.txtEndDate.Text
                End If
        End Select

        Me.Cal1.Visible = False
        Me.Cal1.Enabled = False
        Me.Cal1.SendToBack()

    End Sub

#End Region

#Region " Grid Events "

    Private Sub grdHighOcc_BeforeColUpdate(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.BeforeColUpdateEventArgs) Handles grdHighOcc.BeforeColUpdate
        Select Case e.ColIndex
            Case 2
                ' Reason text over 50 characters is rejected, and Cancel keeps the edit in the
                ' cell.
                If grdHighOcc.Columns(e.ColIndex).Text.Length > 50 Then
                    MsgBox(m_sMsg_Reason_Max)
                    e.Cancel = True
                    Exit Sub
                ElseIf grdHighOcc.Columns(e.ColIndex).Text.Length = 0 AndAlso grdHighOcc.Columns(3).Value = True Then
                    MsgBox(m_sMsg_Reason_Empty)
                    e.Cancel = True
                    Exit Sub
                End If
        End Select
    End Sub

    Private Sub grdHighOcc_AfterColUpdate(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.ColEventArgs) Handles grdHighOcc.AfterColUpdate
        ' Any column edit marks the row modified, both in the grid's hidden column and in the
        ' table.
        grdHighOcc.Columns(4).Value = 1
        Me.grdHighOcc.Update()
        ' Indexes the table by the grid's row number, which relies on the grid showing rows in
        ' table order.
        dtHighOcc.Rows(grdHighOcc.Row)("Modif") = 1


    End Sub


    Private Sub grdHighOcc_BeforeRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles grdHighOcc.BeforeRowColChange
    End Sub

#End Region

End Class
