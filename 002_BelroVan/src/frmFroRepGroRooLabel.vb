' Loads the rooming-list label rows for one group from a database view and shows them through a
' Crystal Reports viewer. On load, the form selects the first sort choice and runs a refresh. The
' refresh button and the sort combo both go through RefreshReports, which tears down any previous
' report, queries the rows sorted by room or guest name, binds them to a report from ReportFactory
' and renames the viewer's first tab. m_dtRoomList and m_rpt are shared with the closing handler,
' which closes the report only when rows were loaded. An empty result shows a warning instead of a
' report.
Option Strict Off
Option Explicit On
#Region "Imports"
Imports System.Collections.Specialized
Imports BelroVan.Business
Imports CrystalDecisions.CrystalReports.Engine
Imports BelroVan.Business.Classes
Imports BelroVan.Controls.Global.Constants
#End Region
Public Class frmFroRepGroRooLabel
    Public m_sMsg_Print_Labels_Load_Avery As String = "Print Labels (Load Avery 5962 Labels 4.0' x 1.33')"
    Public m_sMsg_Rooming_List As String = "Rooming List"
    Public m_sMsg_No_records_match_your_cri As String = "No records match your criteria."

    ''' <summary>
    ''' Holds the last query result. A non-empty table means m_rpt was created from it and still
    ''' needs closing.
    ''' </summary>
    Private m_dtRoomList As New DataTable
    Private mds As New DataSet
    Private mdsRooms As New DataSet
    Private m_rpt As ReportDocument
    ''' <summary>
    ''' A value of zero or less is replaced by gGroupID at the next refresh.
    ''' </summary>
    Private miGroupID As Integer
    Private mlstDicRoomType As New ListDictionary
    Private mlstDicRoom As New ListDictionary
    Private mlstDicExtras As New ListDictionary
    Private bRmType As Boolean = True
    Private bIsDirty As Boolean = False
    Private miMode As modMain.eMode
    Private dvwRoomsFiltered As New DataView
    Private bIsLoaded As Boolean = False
#Region "   Form Events"
    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        Globals.Translate.TranslateForm(Me)
    End Sub
    Public Property GroupID() As Integer
        Get
            Return miGroupID
        End Get
        Set(ByVal Value As Integer)
            miGroupID = Value
        End Set
    End Property
    Private Sub frmFroRepGroRooLabel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GroupBox1.Text = m_sMsg_Print_Labels_Load_Avery
        ' Index 0 matches the room-number sort that pbRefresh_Click requests.
        cboOrderBy.SelectedIndex = 0
        pbRefresh_Click(sender, e)
    End Sub
    Private Sub frmFroRepGroRooLabel_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.FormClosing
        ' m_rpt is only assigned after a query returned rows, so the row count guards the Close
        ' call.
        If Not m_dtRoomList Is Nothing AndAlso m_dtRoomList.Rows.Count > 0 Then
            m_dtRoomList = Nothing
            m_rpt.Close()
        End If
        m_rpt = Nothing
        m_CrystalViewer.ReportSource = Nothing
        m_CrystalViewer.ParameterFieldInfo = Nothing
    End Sub
#End Region

#Region "       RetrieveData"
    Private Sub pbRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbRefresh.Click
        m_CrystalViewer.ReportSource = Nothing
        ' Always requests order 0 (room number), whatever the combo shows.
        RefreshReports(0)
    End Sub
    ''' <summary>
    ''' iOrderBy 0 sorts by Room and 1 sorts by GuestName. Any other value runs no query and leaves
    ''' m_dtRoomList as it was.
    ''' </summary>
    Sub RefreshReports(ByVal iOrderBy As Integer, Optional ByVal iNewSource As Integer = 0)
        Dim sWhereClause As String = String.Empty
        Dim i As Integer, j As Integer
        GroupBox1.Visible = False
        m_CrystalViewer.ReportSource = Nothing
        If m_CrystalViewer.ReportSource Is Nothing Then
            Cursor.Current = Cursors.WaitCursor
            ' Releases the previous report before querying, so a second refresh does not leave the
            ' old ReportDocument open.
            If Not m_dtRoomList Is Nothing AndAlso m_dtRoomList.Rows.Count > 0 Then
                m_dtRoomList.Clear()
                m_rpt.Close()
                m_rpt = Nothing
                m_CrystalViewer.ReportSource = Nothing
                m_CrystalViewer.ParameterFieldInfo = Nothing
            End If
            If miGroupID <= 0 Then miGroupID = gGroupID
            Select Case iOrderBy
                Case 0 ' room # 

                    ' The integer group ID is concatenated straight into the WHERE clause of the
                    ' view query.
                    m_dtRoomList = Globals.SQLServer.ExecSQLReturnDT("SELECT * FROM dbo.vw_VM_Rpt_GroGetRoomingListLabel Where [Group ID] = " & miGroupID & " ORDER BY Room", "NewTable")
                Case 1 ' guest name
                    m_dtRoomList = Globals.SQLServer.ExecSQLReturnDT("SELECT * FROM dbo.vw_VM_Rpt_GroGetRoomingListLabel Where [Group ID] = " & miGroupID & " ORDER BY GuestName", "NewTable")

            End Select
            ' With no rows, the form is moved to the screen origin if it sits right of it, the
            ' warning is shown, and the method returns before the cursor and button image are
            ' reset.
            If m_dtRoomList Is Nothing OrElse m_dtRoomList.Rows.Count <= 0 Then
                Dim ptLocation As New Point
                ptLocation = Me.Location
                If ptLocation.X > 0 Then
                    Me.Location = New Point(0, 0)
                End If
                GroupBox1.Visible = True
                lblWarning.BringToFront()
                lblWarning.Visible = True
                Exit Sub
            End If
            lblWarning.Visible = False
            lblWarning.SendToBack()

            ' The viewer's ReportSource is set only after SetDataSource has bound the freshly
            ' queried table.
            m_rpt = ReportFactory.Get("FroRepGroRooLabelRep", False, False)
            m_rpt.SetDataSource(m_dtRoomList)
            m_CrystalViewer.ReportSource = m_rpt
            m_CrystalViewer.Zoom(1)
            m_CrystalViewer.ShowFirstPage()
            m_CrystalViewer.Visible = True
            GroupBox1.Visible = True
            'Change tab name
            For i = 0 To m_CrystalViewer.Controls.Count - 1
                'Remove page counters
                If TypeOf m_CrystalViewer.Controls(i) Is CrystalDecisions.Windows.Forms.PageView Then
                    ' Renames the first tab of the first child with pages, then jumps past the
                    ' remaining loops.
                    For j = 0 To m_CrystalViewer.Controls(i).Controls.Count - 1
                        If CType(m_CrystalViewer.Controls(i).Controls(j), TabControl).TabPages.Count > 0 Then
                            CType(m_CrystalViewer.Controls(i).Controls(j), TabControl).TabPages(0).Text = m_sMsg_Rooming_List
                            GoTo EndOfTabName
                        End If
                    Next j
                    ' Stops after the first PageView even when no tab was renamed.
                    Exit For
                Else
                    ' Only children found before the first PageView are hidden. Later children
                    ' keep their visibility.
                    m_CrystalViewer.Controls(i).Visible = False
                End If
            Next i
        End If
' Reached both by finishing the loop and by the jump after renaming the tab.
EndOfTabName:
        Cursor.Current = Cursors.Arrow
        pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_G")
    End Sub

    Private Sub pbRefresh_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseEnter
        ' The hover image uses the "_C" key. MouseLeave and the end of a refresh restore "_G".
        pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_C")
    End Sub

    Private Sub pbRefresh_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseLeave
        pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_G")
    End Sub

#End Region

#Region "Select Changes"
    Private Sub cboOrderBy_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboOrderBy.SelectionChangeCommitted
        ' The combo's item order must match the cases in RefreshReports: index 0 for room and
        ' index 1 for guest name.
        RefreshReports(cboOrderBy.SelectedIndex)
    End Sub
#End Region

End Class
