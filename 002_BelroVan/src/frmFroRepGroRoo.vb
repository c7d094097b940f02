' Shows a group's rooming list as a Crystal report inside a viewer on this form. Loading the form,
' clicking the refresh picture or committing a new sort choice all lead to RefreshReports.
' RefreshReports fetches the group's rows from Reports.GetGroRoomList, binds them to a report from
' ReportFactory with four parameter values, and relabels the viewer's first tab. The room table
' and the report document are shared between RefreshReports and the closing handler, which
' releases them. When no rows come back, a warning label is shown in place of the report.
Imports System.ComponentModel
Imports System.Collections.Specialized
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports BelroVan.Business
Imports System.Windows.Forms
Imports CrystalDecisions.Windows.Forms

Public Class frmFroRepGroRoo
    ''' <summary>
    ''' Caption written onto the viewer's first tab after each load that returns rows.
    ''' </summary>
    Public m_sMsg_Rooming_List As String = "Rooming List"
    Public m_sMsg_No_records_match_your_cri As String = "No records match your criteria."
    ''' <summary>
    ''' Passed to the report as the value of its ReportLocation parameter.
    ''' </summary>
    Public m_sMsg_FRONT_DESK As String = "FRONT DESK"

    Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call

        Business.Globals.Translate.TranslateForm(Me)
    End Sub

#Region " Windows Form Designer generated code "


#End Region

#Region " Class Constants "


#End Region

#Region " Class Enumerators "


#End Region

#Region " Class Member Declarations "
    Dim m_dtRoomList As DataTable = New DataTable
    Dim mds As DataSet = New DataSet
    Dim mdsRooms As DataSet = New DataSet
    Dim m_rpt As ReportDocument
    ''' <summary>
    ''' Backing field of GroupID. Zero or a negative value makes RefreshReports fall back to
    ''' modMain.gGroupID, and that fallback is then stored here for later refreshes.
    ''' </summary>
    Dim miGroupID As Integer


#End Region

    Private mlstDicRoomType As ListDictionary = New System.Collections.Specialized.ListDictionary
    Private mlstDicRoom As ListDictionary = New System.Collections.Specialized.ListDictionary
    Private mlstDicExtras As ListDictionary = New ListDictionary

    Private bRmType As Boolean = True
    Private bIsDirty As Boolean = False
    Private miMode As modMain.eMode

    Private dvwRoomsFiltered As DataView = New DataView
    Private bIsLoaded As Boolean = False

#Region " Properties Region "
    Public Property GroupID() As Integer
        Get
            Return miGroupID
        End Get
        Set(ByVal Value As Integer)
            miGroupID = Value
        End Set
    End Property

#End Region

#Region " Object Events "

#End Region

    Private Sub frmFroRepGroRoo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Selects the first sort entry before the first load, which matches the room-number-first
        ' order that pbRefresh_Click requests.
        Me.cboOrderBy.SelectedIndex = 0
        pbRefresh_Click(sender, e)

    End Sub

    Private Sub frmFroRepGroRoo_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.FormClosing
        ' The report document is assigned only when a load returned rows, so it is closed only
        ' while the table still has rows; an empty load leaves nothing to close.
        If Not m_dtRoomList Is Nothing AndAlso m_dtRoomList.Rows.Count > 0 Then
            m_dtRoomList = Nothing
            m_rpt.Close()
        End If

        ' Clearing the viewer's source and parameters leaves the viewer holding no reference to
        ' the closed document.
        m_rpt = Nothing
        Me.m_CrystalViewer.ReportSource = Nothing
        Me.m_CrystalViewer.ParameterFieldInfo = Nothing
    End Sub

    Private Sub pbRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.Click
        m_CrystalViewer.ReportSource = Nothing
        ' Always reloads with order 0 (room number, then guest name), whatever entry the combo box
        ' shows.
        RefreshReports(0)

    End Sub

    Public Sub RefreshReports(ByVal iOrderBy As Integer, Optional ByVal iNewSource As Integer = 0)
        Dim sSortExpression As String = String.Empty

        ' Hidden while loading; it is shown again on both the empty path and the filled path.
        Me.GroupBox1.Visible = False

        Me.m_CrystalViewer.ReportSource = Nothing
        If Not Me.m_CrystalViewer.ReportSource Is Nothing Then
        Else
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            ' Discards the previous load before fetching again. The report is closed only here,
            ' where rows exist, because it is assigned only after a non-empty result.
            If Not Me.m_dtRoomList Is Nothing AndAlso Me.m_dtRoomList.Rows.Count > 0 Then
                Me.m_dtRoomList.Clear()
                Me.m_rpt.Close()
                Me.m_rpt = Nothing
                Me.m_CrystalViewer.ReportSource = Nothing
                Me.m_CrystalViewer.ParameterFieldInfo = Nothing
            End If
            ' Example: a form opened without setting GroupID has 0 here, so the global group id is
            ' used and kept for later refreshes.
            If Me.miGroupID <= 0 Then
                Me.miGroupID = modMain.gGroupID
            End If

            ' Order 0 sorts by room and then guest, and order 1 by guest and then room. Any other
            ' value keeps the previous table, which is empty or Nothing at this point, so the
            ' warning is shown.
            Select Case iOrderBy
                Case 0
                    Me.m_dtRoomList = Reports.GetGroRoomList(CType(miGroupID, String), "RoomNumber, GuestName")
                Case 1
                    Me.m_dtRoomList = Reports.GetGroRoomList(CType(miGroupID, String), "GuestName, RoomNumber")
            End Select

            ' On an empty result, the form is moved to the screen origin when its X is positive
            ' and the warning is shown. The method then returns before the cursor and the refresh
            ' image are reset at its end.
            If Me.m_dtRoomList Is Nothing OrElse Me.m_dtRoomList.Rows.Count <= 0 Then
                Dim p As New Point
                p = Nothing
                p = Me.Location
                If p.X > 0 Then
                    Me.Location = New Point(0, 0)
                End If
                Me.GroupBox1.Visible = True
                lblWarning.BringToFront()
                lblWarning.Visible = True
                Return
            Else
                lblWarning.Visible = False
                lblWarning.SendToBack()
            End If

            ' A fresh report document is created for each load; the previous one was closed above.
            Me.m_rpt = ReportFactory.Get("FroRepGroRoo", False, False)

            Dim oParameterFields As ParameterFields = New ParameterFields
            'param_Hotel
            Dim paramHotel As ParameterField = New ParameterField
            'param_Clerk
            Dim paramClerk As ParameterField = New ParameterField
            'param_DateNow 
            Dim paramDateNow As ParameterField = New ParameterField
            'param_DateFormat
            Dim paramDateFormat As ParameterField = New ParameterField

            Dim paramDate As ParameterField = New ParameterField
            Dim paramName As ParameterField = New ParameterField
            Dim paramEmail As ParameterField = New ParameterField
            Dim paramDate_1 As ParameterField = New ParameterField

            Dim ParamDiscreteValMyHotel As ParameterDiscreteValue = New ParameterDiscreteValue
            Dim ParamDiscreteValSelOption As ParameterDiscreteValue = New ParameterDiscreteValue
            Dim ParamDiscreteValLocation As ParameterDiscreteValue = New ParameterDiscreteValue
            Dim ParamDiscreteValDateFormat As ParameterDiscreteValue = New ParameterDiscreteValue


            ' Only these four fields receive values and are added to the collection, which is set
            ' on the viewer below.
            paramHotel.ParameterFieldName = "HotelName"
            paramClerk.ParameterFieldName = "Clerk"
            paramDateNow.ParameterFieldName = "ReportLocation"
            paramDateFormat.ParameterFieldName = "DateFormat"

            paramDate.ReportName = "FroRepGroRoo.rpt"
            paramName.ReportName = "FroRepGroRoo.rpt"
            paramEmail.ReportName = "FroRepGroRoo.rpt"
            paramDate_1.ReportName = "FroRepGroRoo.rpt"

            ' HotelName carries the hotel name and the current date text, joined by a single
            ' space.
            ParamDiscreteValMyHotel.Value = Utility.GetHotelName & " " & Globals.VM_Date._Now
            ParamDiscreteValSelOption.Value = Globals.VM_EmpLogIn.EmpLogIn
            ParamDiscreteValLocation.Value = Me.m_sMsg_FRONT_DESK
            ParamDiscreteValDateFormat.Value = Globals.VM_Date.VM_DateInfo.dtShortFormat

            paramHotel.CurrentValues.Add(ParamDiscreteValMyHotel)
            paramClerk.CurrentValues.Add(ParamDiscreteValSelOption)
            paramDateNow.CurrentValues.Add(ParamDiscreteValLocation)
            paramDateFormat.CurrentValues.Add(ParamDiscreteValDateFormat)

            oParameterFields.Add(paramHotel)
            oParameterFields.Add(paramClerk)
            oParameterFields.Add(paramDateNow)
            oParameterFields.Add(paramDateFormat)

            Me.m_rpt.SetDataSource(Me.m_dtRoomList)

            Me.m_CrystalViewer.ParameterFieldInfo = oParameterFields
            Me.m_CrystalViewer.ReportSource = Me.m_rpt
            Me.m_CrystalViewer.Zoom(1)
            Me.m_CrystalViewer.ShowFirstPage()
            Me.m_CrystalViewer.Visible = True

            Me.GroupBox1.Visible = True

            ' Walks the viewer's child controls in order and hides each one until the first
            ' PageView is reached. For example, with a toolbar, a status bar and then the
            ' PageView, the first two are hidden. Inside the PageView, the first TabControl that
            ' has pages gets its first tab renamed, and the walk stops, so later controls stay as
            ' they are.
            Dim iControlCount As Integer = 0
            Dim iTabPageCount As Integer = 0

            Do While iControlCount < Me.m_CrystalViewer.Controls.Count
                If TypeOf Me.m_CrystalViewer.Controls.Item(iControlCount) Is CrystalDecisions.Windows.Forms.PageView Then
                    Do While iTabPageCount < Me.m_CrystalViewer.Controls.Item(iControlCount).Controls.Count
                        If CType(Me.m_CrystalViewer.Controls.Item(iControlCount).Controls.Item(iTabPageCount), System.Windows.Forms.TabControl).TabPages.Count > 0 Then
                            CType(Me.m_CrystalViewer.Controls.Item(iControlCount).Controls.Item(iTabPageCount), System.Windows.Forms.TabControl).TabPages.Item(0).Text = Me.m_sMsg_Rooming_List
                            Exit Do
                        End If
                        iTabPageCount += 1
                    Loop
                    Exit Do
                Else
                    Me.m_CrystalViewer.Controls(iControlCount).Visible = False
                End If
                iControlCount += 1
            Loop
        End If
        ' Reached only on the non-empty path; restores the normal cursor and the idle refresh
        ' image.
        System.Windows.Forms.Cursor.Current = Cursors.Arrow
        Me.pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_G")
    End Sub

    Private Sub pbRefresh_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseEnter
        ' Shows the _C image while the pointer is over the picture; leaving restores the _G image,
        ' the same one RefreshReports sets.
        Me.pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_C")
    End Sub

    Private Sub pbRefresh_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseLeave
        Me.pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_G")
    End Sub

    Private Sub cboOrderBy_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboOrderBy.SelectionChangeCommitted
        ' The combo index serves as the sort code: 0 sorts by room and then guest, and 1 by guest
        ' and then room.
        RefreshReports(Me.cboOrderBy.SelectedIndex)
    End Sub
End Class
