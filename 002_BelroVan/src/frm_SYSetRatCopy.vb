' Dialog that picks a source and destination season plus weekday and weekend confirmation and
' cancellation codes, then copies seasonal rates from one season to the other through SynXis
' calls. A caller can preset the IDs through the properties before showing the form. Load fills
' six combo boxes from lookup tables, each with a blank entry at index 0 meaning no choice, then
' selects any preset ID above zero. OK checks every combo and that the seasons differ, writes the
' chosen IDs back into the fields for the caller to read, runs the copy and closes with
' DialogResult OK.
Option Compare Text
Option Strict Off
Option Explicit On

Imports BelroVan.Business

Public Class frm_SYSetRatCopy

    ''' <summary>
    ''' These public message fields are what pbOK_Click shows through MsgBox, so setting them from
    ''' outside before OK changes the text the user sees.
    ''' </summary>
    Public m_sMsg_31_Please_selected_a_valid_Season As String = "Please selected a valid Season."
    Public m_sMsg_26_Seasons_must_be_different As String = "Seasons must be different."
    Public m_sMsg_34_Please_selected_a_valid_WD_Confirm As String = "Please selected a valid WD Confirm"
    Public m_sMsg_34_Please_selected_a_valid_WE_Confirm As String = "Please selected a valid WE Confirm"
    Public m_sMsg_30_Please_selected_a_valid_WD_CXL As String = "Please selected a valid WD CXL"
    Public m_sMsg_30_Please_selected_a_valid_WE_CXL As String = "Please selected a valid WE CXL"

    ''' <summary>
    ''' A preset value selects the entry in cboFrom and is excluded from the destination list when
    ''' Load builds it; after OK it holds the chosen season.
    ''' </summary>
    Private m_SourceSeasonID As Integer
    ''' <summary>
    ''' Only pbOK_Click sets this, and Load never reads it, so presetting DestSeasonID does not
    ''' preselect cboTo.
    ''' </summary>
    Private m_DestSeasonID As Integer

    Private marrSeasonSrc As ArrayList 'Source seasons
    Private marrSeasonDest As ArrayList 'Dest season
    Private m_bLoaded As Boolean
    ''' <summary>
    ''' When True, OK runs CopySYSeason with the four codes before the yield rate copy; when False,
    ''' only the yield rates are copied.
    ''' </summary>
    Private m_bSynXisSetup As Boolean

    ''' <summary>
    ''' Values above zero set before Load preselect the matching combo; OK replaces them with the
    ''' user's selection.
    ''' </summary>
    Private m_WDConfirmID As Integer
    Private m_WEConfirmID As Integer
    Private m_WDCXLID As Integer
    Private m_WECXLID As Integer

    Private marrWDConfirm As ArrayList 'available WD confirms
    Private marrWEConfirm As ArrayList 'availiable WE confirms
    Private marrWDCXL As ArrayList 'Available WD CXL's
    Private marrWECXL As ArrayList 'Available WE CXL's

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Public Property SourceSeasonID() As Integer
        Get
            Return m_SourceSeasonID
        End Get
        Set(Value As Integer)
            m_SourceSeasonID = Value
        End Set
    End Property
    Public Property DestSeasonID() As Integer
        Get
            Return m_DestSeasonID
        End Get
        Set(Value As Integer)
            m_DestSeasonID = Value
        End Set
    End Property

    Public Property WDConfirmID() As Integer
        Get
            Return m_WDConfirmID
        End Get
        Set(Value As Integer)
            m_WDConfirmID = Value
        End Set
    End Property
    Public Property WEConfirmID() As Integer
        Get
            Return m_WEConfirmID
        End Get
        Set(Value As Integer)
            m_WEConfirmID = Value
        End Set
    End Property
    Public Property WDCXLID() As Integer
        Get
            Return m_WDCXLID
        End Get
        Set(Value As Integer)
            m_WDCXLID = Value
        End Set
    End Property
    Public Property WECXLID() As Integer
        Get
            Return m_WECXLID
        End Get
        Set(Value As Integer)
            m_WECXLID = Value
        End Set
    End Property
    Public Property SynXisSetup() As Boolean
        Get
            Return m_bSynXisSetup
        End Get
        Set(Value As Boolean)
            m_bSynXisSetup = Value
        End Set
    End Property

    Private Sub frm_SYSetRatCopy_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

        Globals.Translate.TranslateForm(Me)

        pbOK.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbOKBox_G")

        ' False while Load fills and selects the combos, set True only at the end.
        m_bLoaded = False

        marrSeasonSrc = Utility.BuildComboArray("Season", "Description", "SeasonID", "StartDate", "", "", "StartDate", True)
        ' The destination filter uses whatever source ID was preset before Load, e.g. 7 gives
        ' "SeasonID <> 7", or 0 if none. Changing cboFrom later does not rebuild this list, which
        ' is why OK still checks that the seasons differ.
        marrSeasonDest = Utility.BuildComboArray("Season", "Description", "SeasonID", "StartDate", "", "SeasonID <> " & m_SourceSeasonID, "StartDate", True)

        ' The blank entry with ID 0 at index 0 is what the SelectedIndex <= 0 checks in OK reject
        ' as no selection.
        marrSeasonSrc.Insert(0, New ComboArray("", 0))
        marrSeasonDest.Insert(0, New ComboArray("", 0))

        ' WD and WE get separate lists from the same query because combo boxes bound to one shared
        ' list would share a single current position and move together.
        marrWDConfirm = BelroVan.Business.Utility.BuildComboArray("SY_ConfirmationCode", "ConfCodeDesc", "SY_ConfirmationCodeID", "ConfCode", "", "", "ConfCode", True)
        marrWEConfirm = BelroVan.Business.Utility.BuildComboArray("SY_ConfirmationCode", "ConfCodeDesc", "SY_ConfirmationCodeID", "ConfCode", "", "", "ConfCode", True)

        marrWDCXL = BelroVan.Business.Utility.BuildComboArray("SY_CXLCode", "CodeDesc", "SY_CXLCodeID", "CodeDesc", "", "", "CodeDesc", True)
        marrWECXL = BelroVan.Business.Utility.BuildComboArray("SY_CXLCode", "CodeDesc", "SY_CXLCodeID", "CodeDesc", "", "", "CodeDesc", True)

        marrWDConfirm.Insert(0, New ComboArray("", 0))
        marrWEConfirm.Insert(0, New ComboArray("", 0))
        marrWDCXL.Insert(0, New ComboArray("", 0))
        marrWECXL.Insert(0, New ComboArray("", 0))


        ' Each combo shows the Description member of its ComboArray entries and returns the ID
        ' member as SelectedValue.
        cboWDConfirm.DataSource = marrWDConfirm
        cboWDConfirm.DisplayMember = "Description"
        cboWDConfirm.ValueMember = "ID"

        cboWEConfirm.DataSource = marrWEConfirm
        cboWEConfirm.DisplayMember = "Description"
        cboWEConfirm.ValueMember = "ID"

        cboWDCXL.DataSource = marrWDCXL
        cboWDCXL.DisplayMember = "Description"
        cboWDCXL.ValueMember = "ID"

        cboWECXL.DataSource = marrWECXL
        cboWECXL.DisplayMember = "Description"
        cboWECXL.ValueMember = "ID"


        cboFrom.DataSource = marrSeasonSrc
        cboFrom.DisplayMember = "Description"
        cboFrom.ValueMember = "ID"

        cboTo.DataSource = marrSeasonDest
        cboTo.DisplayMember = "Description"
        cboTo.ValueMember = "ID"

        ' Every combo starts on the blank entry; the presets below replace it only when the stored
        ' ID is above zero.
        cboFrom.SelectedIndex = 0
        cboTo.SelectedIndex = 0
        cboWDConfirm.SelectedIndex = 0
        cboWEConfirm.SelectedIndex = 0
        cboWDCXL.SelectedIndex = 0
        cboWECXL.SelectedIndex = 0

        If m_SourceSeasonID > 0 Then cboFrom.SelectedValue = m_SourceSeasonID

        If m_WDConfirmID > 0 Then cboWDConfirm.SelectedValue = m_WDConfirmID
        If m_WEConfirmID > 0 Then cboWEConfirm.SelectedValue = m_WEConfirmID

        If m_WDCXLID > 0 Then cboWDCXL.SelectedValue = m_WDCXLID
        If m_WECXLID > 0 Then cboWECXL.SelectedValue = m_WECXLID

        ' Only the two season combos get the shared KeyDown handler.
        AddHandler cboFrom.KeyDown, AddressOf Utility.ComboKeyDown
        AddHandler cboTo.KeyDown, AddressOf Utility.ComboKeyDown

        m_bLoaded = True

    End Sub

    Private Sub pbCancel_Click(sender As Object, e As System.EventArgs) Handles pbCancel.Click
        ' Cancel closes without touching the ID fields, so any preset values remain as they were.
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

    Private Sub pbOK_Click(sender As Object, e As System.EventArgs) Handles pbOK.Click


        ' The wait cursor is set before validation and restored to the arrow once the copy
        ' completes.
        Cursor.Current = Cursors.WaitCursor


        If Trim(cboTo.Text) = "" Then
            MsgBox(m_sMsg_31_Please_selected_a_valid_Season)
            Return
        End If

        ' Index 0 is the blank entry and -1 means nothing is selected, so <= 0 covers both.
        If cboFrom.SelectedIndex <= 0 Or cboTo.SelectedIndex <= 0 Then
            MsgBox(m_sMsg_31_Please_selected_a_valid_Season)
            Return
        End If

        ' The Object values are compared late bound; e.g. both combos on season 7 gives the
        ' "Seasons must be different" message.
        If cboFrom.SelectedValue = cboTo.SelectedValue Then
            MsgBox(m_sMsg_26_Seasons_must_be_different)
            Return
        End If

        ' Each code needs both non-blank text and an index past the blank entry; the checks run in
        ' order and the first failure returns.
        If Trim(cboWDConfirm.Text) = "" Or cboWDConfirm.SelectedIndex <= 0 Then
            MsgBox(m_sMsg_34_Please_selected_a_valid_WD_Confirm)
            Return
        End If

        If Trim(cboWEConfirm.Text) = "" Or cboWEConfirm.SelectedIndex <= 0 Then
            MsgBox(m_sMsg_34_Please_selected_a_valid_WE_Confirm)
            Return
        End If

        If Trim(cboWDCXL.Text) = "" Or cboWDCXL.SelectedIndex <= 0 Then
            MsgBox(m_sMsg_30_Please_selected_a_valid_WD_CXL)
            Return
        End If

        If Trim(cboWECXL.Text) = "" Or cboWECXL.SelectedIndex <= 0 Then
            MsgBox(m_sMsg_30_Please_selected_a_valid_WE_CXL)
            Return
        End If

        ' Writing the selections back lets the caller read them through the properties after the
        ' dialog returns OK.
        m_SourceSeasonID = cboFrom.SelectedValue
        m_DestSeasonID = cboTo.SelectedValue
        m_WDConfirmID = cboWDConfirm.SelectedValue
        m_WEConfirmID = cboWEConfirm.SelectedValue
        m_WDCXLID = cboWDCXL.SelectedValue
        m_WECXLID = cboWECXL.SelectedValue

        ' Both branches copy the yield seasonal rates and set OK; the flag only adds CopySYSeason
        ' first, passing the two seasons and four codes.
        If m_bSynXisSetup = True Then
            SynXis.CopySYSeason(m_SourceSeasonID, m_DestSeasonID _
                                       , m_WDConfirmID, m_WEConfirmID _
                                       , m_WDCXLID, m_WECXLID)
            SynXis.CopyYieldSeasonalRates(m_SourceSeasonID, m_DestSeasonID)
            DialogResult = System.Windows.Forms.DialogResult.OK
        Else
            SynXis.CopyYieldSeasonalRates(m_SourceSeasonID, m_DestSeasonID)
            DialogResult = System.Windows.Forms.DialogResult.OK
        End If

        Cursor.Current = Cursors.Arrow

        Close()

    End Sub


    ''' <summary>
    ''' The pictures swap on hover: entering shows the "_B" or plain image and leaving restores the
    ''' "_G" image, matching the OK image Load sets.
    ''' </summary>
    Private Sub pbCancel_MouseLeave(sender As Object, e As System.EventArgs) Handles pbCancel.MouseLeave
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_G")
    End Sub
    Private Sub pbCancel_MouseEnter(sender As Object, e As System.EventArgs) Handles pbCancel.MouseEnter
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_B")
    End Sub

    Private Sub pbOK_MouseLeave(sender As Object, e As System.EventArgs) Handles pbOK.MouseLeave
        pbOK.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbOKBox_G")
    End Sub
    Private Sub pbOK_MouseEnter(sender As Object, e As System.EventArgs) Handles pbOK.MouseEnter
        pbOK.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbOKBox")
    End Sub
End Class
