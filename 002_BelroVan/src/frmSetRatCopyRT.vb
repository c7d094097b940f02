' Copies data from a room type in one season to a room type in another season. The caller sets
' SourceSeasonID and DestSeasonID, and can set SourceRoomTypeID, before showing the dialog. Load
' fills both combos with the full room type list, each headed by a blank entry with ID 0, and
' preselects the source room type. OK needs a positive room type in both combos and positive
' season IDs. It then passes the pair to CopyRoomType twice, once with True and once with False as
' the last argument. Finally it exposes the chosen target through DestRoomTypeID and returns OK.
Option Compare Text
Imports System.Windows.Forms
Imports BelroVan.Business
Imports BelroVan.Business.Management

Public Class frmSetRatCopyRT

    Private m_SourceRoomTypeID As Integer
    Private m_SourceSeasonID As Integer
    ''' <summary>
    ''' Set only by the caller and never from a combo. If it or m_SourceSeasonID is not positive, OK
    ''' does nothing and shows no message.
    ''' </summary>
    Private m_DestSeasonID As Integer
    Private m_DestRoomTypeID As Integer
    Private m_bWeekendRates As Boolean
    ''' <summary>
    ''' Each combo gets its own list. If both combos were bound to one ArrayList, they would share a
    ''' currency manager, and picking an item in one combo would move the other.
    ''' </summary>
    Private marrRoomType1 As ArrayList
    Private marrRoomType2 As ArrayList


    Public m_sMsg_54_Please_select_valid_source_and_destinat As String = "Please select valid source and destination room types."


    Public Property WeekendRates() As Boolean
        Get
            WeekendRates = m_bWeekendRates
        End Get

        Set(ByVal Value As Boolean)
            m_bWeekendRates = Value
        End Set

    End Property

    Public Property SourceRoomTypeID() As Integer
        Get
            SourceRoomTypeID = m_SourceRoomTypeID
        End Get

        Set(ByVal Value As Integer)
            m_SourceRoomTypeID = Value
        End Set
    End Property

    Public Property SourceSeasonID() As Integer
        Get
            SourceSeasonID = m_SourceSeasonID
        End Get

        Set(ByVal Value As Integer)
            m_SourceSeasonID = Value
        End Set
    End Property

    Public Property DestSeasonID() As Integer
        Get
            DestSeasonID = m_DestSeasonID
        End Get

        Set(ByVal Value As Integer)
            m_DestSeasonID = Value
        End Set
    End Property

    Public Property DestRoomTypeID() As Integer
        Get
            DestRoomTypeID = m_DestRoomTypeID
        End Get

        Set(ByVal Value As Integer)
            m_DestRoomTypeID = Value
        End Set
    End Property


    Private Sub frmSetRatCopyRT_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Translate.TranslateForm(Me)

        pbOK.Image = Translate.GetTranslatedImage("frmPics", "pbOKBox_G")

        SetupComboBoxes()

    End Sub
    Private Sub SetupComboBoxes()
        marrRoomType1 = Utility.BuildComboArray("RoomTypeConfig", "RoomType", _
                                                             "RoomTypeID", "", "", "", "", True)

        marrRoomType2 = Utility.BuildComboArray("RoomTypeConfig", "RoomType", _
                                                             "RoomTypeID", "", "", "", "", True)

        ' Inserting the blank entry at index 0 gives each combo a "nothing chosen" item. Its ID is
        ' 0, which the OK check rejects.
        marrRoomType1.Insert(0, New ComboArray("", 0))
        marrRoomType2.Insert(0, New ComboArray("", 0))


        cboFrom.DataSource = marrRoomType1
        cboFrom.DisplayMember = "Description"
        cboFrom.ValueMember = "ID"

        cboTo.DataSource = marrRoomType2
        cboTo.DisplayMember = "Description"
        cboTo.ValueMember = "ID"

        AddHandler cboFrom.KeyDown, AddressOf Utility.ComboKeyDown
        AddHandler cboTo.KeyDown, AddressOf Utility.ComboKeyDown

        ' This selects by ID. If SourceRoomTypeID is left at its default of 0, the blank entry is
        ' selected.
        cboFrom.SelectedValue = m_SourceRoomTypeID

    End Sub

    Private Sub pbCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub pbCancel_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave
        pbCancel.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_G")
    End Sub

    Private Sub pbCancel_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter
        pbCancel.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_B")
    End Sub

    Private Sub pbOK_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.MouseLeave
        pbOK.Image = Translate.GetTranslatedImage("frmPics", "pbOKBox_G")
    End Sub

    Private Sub pbOK_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.MouseEnter
        pbOK.Image = Translate.GetTranslatedImage("frmPics", "pbOKBox")
    End Sub

    Private Sub pbOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.Click
        ' This uses And, not AndAlso, so both SelectedValue tests always run. The code does not
        ' require the two room types to differ.
        If cboFrom.SelectedValue > 0 And cboTo.SelectedValue > 0 Then
            ' No Try block wraps the copy calls, so an exception from either call leaves the
            ' handler before DialogResult is set. In that case the dialog stays open.
            If m_SourceSeasonID > 0 And m_DestSeasonID > 0 Then
                'do copy room type here

                CopyRoomType(m_SourceSeasonID, cboFrom.SelectedValue, m_DestSeasonID, cboTo.SelectedValue, True)
                CopyRoomType(m_SourceSeasonID, cboFrom.SelectedValue, m_DestSeasonID, cboTo.SelectedValue, False)

                ' Set only after both copy calls return, so the caller should read DestRoomTypeID
                ' only when the result is OK.
                Me.m_DestRoomTypeID = CType(cboTo.SelectedValue, Integer)

                Me.DialogResult = DialogResult.OK
                Me.Close()

            End If
        Else
            ' Shown only when a room type is missing. A bad season ID takes the silent path
            ' described above.
            MsgBox(m_sMsg_54_Please_select_valid_source_and_destinat)
        End If
    End Sub
End Class
