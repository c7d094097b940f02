Partial Public Class frmRevDetail
    Inherits System.Windows.Forms.Form

#Region "Members"

#End Region 'Members

#Region "WW-2558"
    'custom enums

    Private Enum eMonthMode As Byte
        None = 0
        PrevMonth = 1
        NextMonth = 2
        'compared in LoadGeneralSettings and the calendar handler; nothing in this form sets them
        Current = 3
        Cal = 4
    End Enum

#End Region

    Private Enum eCalColors As Byte 'matches without facility, smal box, last xx% box
        None = 0
        LightGray = 1 'less than xxxx days since last update
        Gray = 2 'dashboard audit is prior
        Green = 3   'dashboard audit is at or after
        GreenYellow = 4  'dashboard audit is at or after last xx% period
        Red = 5   'rates not complete
        RedYellow = 6 'rates not complete and auditdate at or before xx%
    End Enum

#Region "WW-5613"
    ''' <summary>
    ''' eval mouseup event on monthcal and determine whether user wants to change months
    ''' if so - change months and refresh form
    ''' WW-2640 
    ''' </summary>
    Private Sub MonthCal_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MonthCal.MouseUp

        Try

            'check if user clicked on navigation arrows
            If Me.MonthCal.HitTest(e.X, e.Y).HitArea = System.Windows.Forms.MonthCalendar.HitArea.NextMonthButton Then
                'check if user wants to navigate past present month-there is 4 month span before requesting to collapse graph
                If DateDiff(DateInterval.Month, Me.mdAuditDate.Date, DateAdd(DateInterval.Month, 4, Me.MonthCal.MinDate)) >= 0 Then
                    ' Reached when MinDate plus four months falls in or after the audit month.
                    ' Example: audit in March, MinDate in November gives March, difference 0.
                    Me.enumMthMode = eMonthMode.NextMonth
                    Me.frmRevDetail_Load(Me, Nothing)
                End If

            ElseIf Me.MonthCal.HitTest(e.X, e.Y).HitArea = System.Windows.Forms.MonthCalendar.HitArea.PrevMonthButton Then
                'check if user wants to navigate past present month-there is 4 month span before requesting to collapse graph
                If DateDiff(DateInterval.Month, Me.mdAuditDate.Date, DateAdd(DateInterval.Month, -4, Me.MonthCal.MinDate)) >= 0 Then
                    ' Same check, four months back from MinDate; the mode is set before the
                    ' reload call.
                    Me.enumMthMode = eMonthMode.PrevMonth
                    Me.frmRevDetail_Load(Me, Nothing)
                End If
            End If

        Catch ex As Exception

            ' Errors are shown to the user, not rethrown.
            MsgBox(ex.Message)

        Finally

            ' Runs on success, no move or error, so later loads see None.
            Me.enumMthMode = eMonthMode.None

        End Try

    End Sub


#End Region
End Class
