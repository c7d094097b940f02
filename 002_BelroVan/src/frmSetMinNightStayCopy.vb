' Dialog where the user picks a room type and a discount code for one day. The caller sets DayOf
' and ShowRoomTypes before showing it. Load fills both combo boxes from lookup tables and adds
' NONE (-1) and ALL (0) entries at the top. After the form closes, the caller reads SelectedRTID
' and SelectedDCID: OK copies the chosen IDs, while Cancel and Load leave them at -1.
Imports Microsoft.VisualBasic
Imports BelroVan.Business


Public Class frmSetMinNightStayCopy
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Display text for the two sentinel entries that SetupComboBoxes adds to each list.
    ''' </summary>
    Public m_sMsg_0x0000458c_ALL As String = "ALL"
    Public m_sMsg_0x0004aba5_NONE As String = "NONE"

    Private m_DayOf As DateTime
    Private marrRoomType As ArrayList
    Private marrDC As ArrayList
    Private m_SelectedRTID As integer
    Private m_SelectedDCID As Integer
    Private m_bShowRT As Boolean


    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Load reads this to title the group box, so it must be set before the form is shown.
    ''' </summary>
    Public Property DayOf() As DateTime
        Get
            DayOf = m_DayOf
        End Get
        Set(ByVal Value As DateTime)
            m_DayOf = Value
        End Set
    End Property

    Public Property SelectedRTID() As Integer
        Get
            SelectedRTID = m_SelectedRTID
        End Get
        Set(ByVal Value As Integer)
            m_SelectedRTID = Value
        End Set
    End Property

    Public Property SelectedDCID() As Integer
        Get
            SelectedDCID = m_SelectedDCID
        End Get
        Set(ByVal Value As Integer)
            m_SelectedDCID = Value
        End Set
    End Property

    ''' <summary>
    ''' Only Load reads this, so changing it after the form loads does not show or hide the room
    ''' type list.
    ''' </summary>
    Public Property ShowRoomTypes() As Boolean
        Get
            ShowRoomTypes = m_bShowRT
        End Get
        Set(ByVal Value As Boolean)
            m_bShowRT = Value
        End Set
    End Property

    Private Sub frmSetMinNightStayCopy_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Translate.TranslateForm(Me)
        pbOK.Image = Translate.GetTranslatedImage("frmPics", "pbOKBox_G")

        Call SetupComboBoxes()
        ' This resets any IDs the caller set before showing, so the result stays -1 unless OK is
        ' pressed.
        m_SelectedDCID = -1
        m_SelectedRTID = -1
        If ShowRoomTypes Then
            cboRT.Enabled = True
            cboRT.Visible = True
        Else
            cboRT.Enabled = False
            cboRT.Visible = False
        End If

        GroupBox1.Text &= " for " & m_DayOf.ToShortDateString

    End Sub
    Private Sub SetupComboBoxes()

        marrRoomType = Utility.BuildComboArray("RoomTypeConfig", "RoomType", "RoomTypeID", "", "", "", "RoomType", True)
        ' Both inserts go to index 0, so the final order is NONE, ALL, then the table rows; the
        ' discount list below gets the same order.
        marrRoomType.Insert(0, New ComboArray(m_sMsg_0x0000458c_ALL, 0))
        marrRoomType.Insert(0, New ComboArray(m_sMsg_0x0004aba5_NONE, -1))

        marrDC = Utility.BuildComboArray("DiscountCode", "DiscountCode", "DiscountCodeID", "", "", "", "DiscountCode", True)
        marrDC.Insert(0, New ComboArray(m_sMsg_0x0000458c_ALL, 0))
        marrDC.Insert(0, New ComboArray(m_sMsg_0x0004aba5_NONE, -1))

        ' Items bind by ComboArray properties: Description is displayed and ID is what
        ' SelectedValue returns.
        cboRT.DataSource = marrRoomType
        cboRT.DisplayMember = "Description"
        cboRT.ValueMember = "ID"

        cboDC.DataSource = marrDC
        cboDC.DisplayMember = "Description"
        cboDC.ValueMember = "ID"

        AddHandler cboRT.KeyDown, AddressOf Utility.ComboKeyDown
        AddHandler cboDC.KeyDown, AddressOf Utility.ComboKeyDown

    End Sub

    Private Sub pbCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.Click
        ' These are the same -1 values Load sets, so a cancelled dialog reports no selection.
        m_SelectedRTID = -1
        m_SelectedDCID = -1
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Hovering shows the _B image on enter and the _G image on leave; Load gives the OK button its
    ''' matching _G starting image.
    ''' </summary>
    Private Sub pbCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave
        pbCancel.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_G")
    End Sub

    Private Sub pbCancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter
        pbCancel.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_B")
    End Sub

    Private Sub pbOK_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseLeave
        pbOK.Image = Translate.GetTranslatedImage("frmPics", "pbOKBox_G")
    End Sub

    Private Sub pbOK_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseEnter
        pbOK.Image = Translate.GetTranslatedImage("frmPics", "pbOKBox")
    End Sub

    Private Sub pbOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.Click
        ' SelectedValue is an Object converted implicitly to Integer, and the room type list is
        ' read here even when it is hidden.
        m_SelectedRTID = cboRT.SelectedValue
        m_SelectedDCID = cboDC.SelectedValue
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

End Class
