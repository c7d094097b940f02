' Shows a read-only grid of PBX wake-up calls for the current accounting day, the next day, or
' both, chosen from a combo box. On load the form is translated, both dates are fixed from the
' accounting timestamp, the combo is filled, and SetupgrdWakeUp queries and formats the grid once.
' Later combo changes rerun SetupgrdWakeUp, but only after m_bFormLoaded is set. Grid edits are
' cancelled, and OK closes the dialog. Option Compare Text makes the "ALL" test in SetupgrdWakeUp
' case-insensitive.
Option Compare Text
Imports System.ComponentModel
Imports BelroVan.Business.Utility
Public Class frmFroPBXwakeupSum
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region


    ''' <summary>
    ''' Public caption strings with English defaults, reapplied to the grid columns on every reload.
    ''' </summary>
    Public m_sMsg_9_WakeUp_DT As String = "WakeUp DT"
    Public m_sMsg_9_WakeUp_TM As String = "WakeUp TM"
    Public m_sMsg_4_Room As String = "Room"
    Public m_sMsg_10_Entered_DT As String = "Entered DT"
    Public m_sMsg_10_Entered_TM As String = "Entered TM"
    Public m_sMsg_10_Entered_By As String = "Entered By"
    ''' <summary>
    ''' Serves both as the first combo item and as the text SetupgrdWakeUp checks to pick the
    ''' two-day query.
    ''' </summary>
    Public m_sMsg_3_UC_ALL As String = "ALL"

#Region " Local members "

    ''' <summary>
    ''' Replaced by the table returned from PBXWakeUpCallsFormatted on each SetupgrdWakeUp call,
    ''' then bound to the grid.
    ''' </summary>
    Private m_dtWakeUpCalls As New DataTable("PBXWakeUpCalls")
    Private m_bMembersOnly As Boolean

    ''' <summary>
    ''' Set once at load from the date part of AccountingTimeStamp, so the combo entries and both
    ''' queries keep the same two days while the form stays open.
    ''' </summary>
    Private m_dtToday As Date
    Private m_dtTomorrow As Date

    ''' <summary>
    ''' False while Load runs, so the SelectedIndexChanged raised by setting SelectedIndex does not
    ''' load the grid a second time.
    ''' </summary>
    Private m_bFormLoaded As Boolean

    Private m_iRoomID As Integer

#End Region

#Region " Properties "

    ''' <summary>
    ''' Passed unchanged as the first argument of PBXWakeUpCallsFormatted. Set it before showing the
    ''' form, because Load reads it.
    ''' </summary>
    Public Property RoomID() As Integer
        Get
            Return m_iRoomID
        End Get
        Set(ByVal Value As Integer)
            m_iRoomID = Value
        End Set
    End Property

#End Region


#Region " Form events "

    Private Sub frmSetOwnLoo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Translate form
        Business.Globals.Translate.TranslateForm(Me)

        m_bFormLoaded = False

        m_dtToday = Business.Utility.AccountingTimeStamp.Date
        m_dtTomorrow = m_dtToday.AddDays(1)

        cboWakeUpDay.Items.Add(m_sMsg_3_UC_ALL)
        cboWakeUpDay.Items.Add(m_dtToday.ToShortDateString)
        cboWakeUpDay.Items.Add(m_dtTomorrow.ToShortDateString)

        AddHandler cboWakeUpDay.KeyDown, AddressOf ComboKeyDown

        ' This raises SelectedIndexChanged, but m_bFormLoaded is still False, so the explicit
        ' SetupgrdWakeUp call below does the only initial load.
        cboWakeUpDay.SelectedIndex = 0

        SetupgrdWakeUp()

        m_bFormLoaded = True

    End Sub

#End Region

#Region " Private methods "

    ''' <summary>
    ''' Builds a WHERE/ORDER BY fragment for PBXWakeUpCallsFormatted. SQL Server style 112 turns
    ''' WakeupDate into an 8-digit yyyymmdd string, and Format with "yyyyMMdd" produces the same
    ''' shape, so the filter matches whole days. "ALL" ORs today and tomorrow.
    ''' </summary>
    Private Sub SetupgrdWakeUp()

        With grdWakeUp
            If cboWakeUpDay.Text = m_sMsg_3_UC_ALL Then
                m_dtWakeUpCalls = Business.PBX.PBXWakeUpCallsFormatted(m_iRoomID, " WHERE Convert(varchar(8), WakeupDate, 112) = '" & Format(m_dtToday, "yyyyMMdd") & "'" & _
                    " OR Convert(varchar(8), WakeupDate, 112) = '" & Format(m_dtTomorrow, "yyyyMMdd") & "'" & _
                    " ORDER BY WakeUpDate, WakeUpTime, RoomNumber ")
            Else
                ' CDate parses a ToShortDateString entry added at load, so parsing and formatting
                ' use the same current culture.
                m_dtWakeUpCalls = Business.PBX.PBXWakeUpCallsFormatted(m_iRoomID, " WHERE Convert(varchar(8), WakeupDate, 112) = '" & Format(CDate(cboWakeUpDay.Text), "yyyyMMdd") & "'" & _
                    " ORDER BY WakeUpDate, WakeUpTime, RoomNumber ")
            End If

            ' All styling below addresses columns 0 to 5 by index, so it depends on the returned
            ' table having at least six columns in this order.
            .DataSource = m_dtWakeUpCalls

            .HeadingStyle.BackColor = GridHeaderBkgrColor
            .HeadingStyle.ForeColor = GridHeaderTextColor

            .RecordSelectorStyle.BackColor = GridIndicatorColColor
            ' The first six columns get the frozen-column background.
            .Splits(0).DisplayColumns(0).Style.BackColor = GridFrozenColColor
            .Splits(0).DisplayColumns(1).Style.BackColor = GridFrozenColColor
            .Splits(0).DisplayColumns(2).Style.BackColor = GridFrozenColColor
            .Splits(0).DisplayColumns(3).Style.BackColor = GridFrozenColColor
            .Splits(0).DisplayColumns(4).Style.BackColor = GridFrozenColColor
            .Splits(0).DisplayColumns(5).Style.BackColor = GridFrozenColColor
            .BackColor = GridBkgrColor

            .Splits(0).DisplayColumns(0).Width = 100
            .Splits(0).DisplayColumns(1).Width = 100
            .Splits(0).DisplayColumns(2).Width = 55
            .Splits(0).DisplayColumns(3).Width = 100
            .Splits(0).DisplayColumns(4).Width = 100
            .Splits(0).DisplayColumns(5).Width = 95

            .Splits(0).DisplayColumns(0).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(1).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(2).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(3).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(4).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(5).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center

            ' Captions come from the public message fields, so values set before load show here.
            .Columns(0).Caption = m_sMsg_9_WakeUp_DT
            .Columns(1).Caption = m_sMsg_9_WakeUp_TM
            .Columns(2).Caption = m_sMsg_4_Room
            .Columns(3).Caption = m_sMsg_10_Entered_DT
            .Columns(4).Caption = m_sMsg_10_Entered_TM
            .Columns(5).Caption = m_sMsg_10_Entered_By

            .Splits(0).DisplayColumns(0).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(1).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(2).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(3).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(4).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(5).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
        End With

    End Sub

#End Region

#Region " Client control events "

    ''' <summary>
    ''' Cancelling every edit keeps the grid read-only.
    ''' </summary>
    Private Sub grdWakeUp_BeforeColEdit(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.BeforeColEditEventArgs) Handles grdWakeUp.BeforeColEdit
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' The MouseEnter and MouseLeave handlers swap between the "pbOk_B" and "pbOk_G" translated
    ''' images for a rollover effect.
    ''' </summary>
    Private Sub pbOK_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseEnter
        ' Rollover images
        pbOK.Image = Business.Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbOk_B")
    End Sub

    Private Sub pbOK_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseLeave
        ' Rollover images
        pbOK.Image = Business.Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbOk_G")
    End Sub

    ''' <summary>
    ''' Sets OK as the result for callers using ShowDialog.
    ''' </summary>
    Private Sub pbOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.Click
        ' Close
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub cboWakeUpDay_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboWakeUpDay.SelectedIndexChanged
        ' Skips the reload during Load, which runs SetupgrdWakeUp itself.
        If m_bFormLoaded Then
            SetupgrdWakeUp()
        End If
    End Sub

#End Region

End Class
