' A dialog that copies seasonal rate setup from a source season to a destination season. On load
' it fills six combo boxes from lookup tables: source season, destination season, and weekday and
' weekend confirmation and cancellation codes. It then preselects any IDs the caller set through
' the properties. OK checks the selections, writes the chosen IDs back to the fields and calls
' EZ_Yield, so the caller can read DialogResult and the ID properties after the form closes.
' Option Compare Text makes the string comparisons below ignore case.
Option Compare Text

Imports BelroVan.Business

Public Class frm_EYSetRatCopy

    ''' <summary>
    ''' Public fields holding the texts that pbOK_Click shows through MsgBox when a check fails.
    ''' </summary>
    Public m_sMsg_31_Please_selected_a_valid_Season As String = "Please selected a valid Season."
    Public m_sMsg_26_Seasons_must_be_different As String = "Seasons must be different."
    Public m_sMsg_34_Please_selected_a_valid_WD_Confirm As String = "Please selected a valid WD Confirm"
    Public m_sMsg_34_Please_selected_a_valid_WE_Confirm As String = "Please selected a valid WE Confirm"
    Public m_sMsg_30_Please_selected_a_valid_WD_CXL As String = "Please selected a valid WD CXL"
    Public m_sMsg_30_Please_selected_a_valid_WE_CXL As String = "Please selected a valid WE CXL"


    ''' <summary>
    ''' Works both ways: the caller sets it before showing the form to preselect cboFrom and to drop
    ''' that season from the destination list, and after OK it holds the chosen source.
    ''' </summary>
    Private m_SourceSeasonID As Integer
    Private m_DestSeasonID As Integer

    Private marrSeasonSrc As ArrayList
    Private marrSeasonDest As ArrayList
    Private m_bLoaded As Boolean

    ''' <summary>
    ''' When True, OK also runs EYCopySeason with the four codes before copying the seasonal rates.
    ''' </summary>
    Private m_bZalriTroSetup As Boolean

    ''' <summary>
    ''' These four IDs are also two-way: a value above 0 preselects its combo on load, and OK
    ''' overwrites them with the chosen codes.
    ''' </summary>
    Private m_WDConfirmID As Integer
    Private m_WEConfirmID As Integer
    Private m_WDCXLID As Integer
    Private m_WECXLID As Integer

    Private marrWDConfirm As ArrayList
    Private marrWEConfirm As ArrayList
    Private marrWDCXL As ArrayList
    Private marrWECXL As ArrayList


    Public Property SourceSeasonID() As Integer
        Get
            Return m_SourceSeasonID
        End Get
        Set(ByVal Value As Integer)
            m_SourceSeasonID = Value
        End Set
    End Property

    Public Property DestSeasonID() As Integer
        Get
            Return m_DestSeasonID
        End Get
        Set(ByVal Value As Integer)
            m_DestSeasonID = Value
        End Set
    End Property

    Public Property WDConfirmID() As Integer
        Get
            Return m_WDConfirmID
        End Get
        Set(ByVal Value As Integer)
            m_WDConfirmID = Value
        End Set
    End Property

    Public Property WEConfirmID() As Integer
        Get
            Return m_WEConfirmID
        End Get
        Set(ByVal Value As Integer)
            m_WEConfirmID = Value
        End Set
    End Property

    Public Property WDCXLID() As Integer
        Get
            Return m_WDCXLID
        End Get
        Set(ByVal Value As Integer)
            m_WDCXLID = Value
        End Set
    End Property

    Public Property WECXLID() As Integer
        Get
            Return m_WECXLID
        End Get
        Set(ByVal Value As Integer)
            m_WECXLID = Value
        End Set
    End Property

    Public Property ZalriTroSetup() As Boolean
        Get
            Return m_bZalriTroSetup
        End Get

        Set(ByVal Value As Boolean)
            m_bZalriTroSetup = Value
        End Set
    End Property

    Private Sub frm_EYSetRatCopy_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Globals.Translate.TranslateForm(Me)

        pbOK.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbOKBox_G")

        m_bLoaded = False
        marrSeasonSrc = Utility.BuildComboArray("Season", "Description", "SeasonID", "StartDate", "", "", "StartDate", True)
        ' The exclusion filter uses m_SourceSeasonID as it stands at load time, so SourceSeasonID
        ' must be set before the form loads. For example, source 5 gives "SeasonID <> 5". Changing
        ' cboFrom later does not rebuild this list.
        marrSeasonDest = Utility.BuildComboArray("Season", "Description", "SeasonID", "StartDate", "", "SeasonID <> " & m_SourceSeasonID, "StartDate", True)

        ' Index 0 becomes a blank entry with ID 0, and pbOK_Click treats index 0 as nothing
        ' chosen.
        marrSeasonSrc.Insert(0, New ComboArray("", 0))
        marrSeasonDest.Insert(0, New ComboArray("", 0))

        ' Each combo gets its own list even where the lists match. Two combos bound to one list
        ' object share a CurrencyManager through the form's BindingContext, so choosing in one
        ' would move the other.
        marrWDConfirm = Utility.BuildComboArray("EY_ConfirmationCode", "ConfCodeDesc", "EY_ConfirmationCodeID", "ConfCode", "", "", "ConfCode", True)
        marrWEConfirm = Utility.BuildComboArray("EY_ConfirmationCode", "ConfCodeDesc", "EY_ConfirmationCodeID", "ConfCode", "", "", "ConfCode", True)
        marrWDCXL = Utility.BuildComboArray("EY_CXLCode", "CodeDesc", "EY_CXLCodeID", "CodeDesc", "", "", "CodeDesc", True)
        marrWECXL = Utility.BuildComboArray("EY_CXLCode", "CodeDesc", "EY_CXLCodeID", "CodeDesc", "", "", "CodeDesc", True)

        marrWDConfirm.Insert(0, New ComboArray("", 0))
        marrWEConfirm.Insert(0, New ComboArray("", 0))
        marrWDCXL.Insert(0, New ComboArray("", 0))
        marrWECXL.Insert(0, New ComboArray("", 0))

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

        ' Every combo starts on the blank entry, and the preset IDs below override it only when
        ' they are above 0. DestSeasonID is never used to preselect cboTo.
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

        ' Only the two season combos get the shared key handler.
        AddHandler cboFrom.KeyDown, AddressOf Utility.ComboKeyDown
        AddHandler cboTo.KeyDown, AddressOf Utility.ComboKeyDown

        m_bLoaded = True

    End Sub

    ''' <summary>
    ''' Cancel leaves every ID field as the caller passed it in.
    ''' </summary>
    Private Sub pbCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.Click

        Me.DialogResult = DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub pbOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.Click

        Cursor.Current = Cursors.WaitCursor

        If Trim(cboTo.Text) = "" Then
            MsgBox(m_sMsg_31_Please_selected_a_valid_Season)
            Exit Sub
        End If

        ' SelectedIndex <= 0 catches both the blank entry at index 0 and -1 when nothing is
        ' selected.
        If cboFrom.SelectedIndex <= 0 Or cboTo.SelectedIndex <= 0 Then
            MsgBox(m_sMsg_31_Please_selected_a_valid_Season)
            Exit Sub
        End If

        ' This check is needed even though the destination list excludes the load-time source. If
        ' the user picks season 7 in both boxes after moving cboFrom away from the original
        ' source, the two values match here.
        If cboFrom.SelectedValue = cboTo.SelectedValue Then
            MsgBox(m_sMsg_26_Seasons_must_be_different)
            Exit Sub
        End If

        ' All four codes are required in both modes, even when ZalriTroSetup is False and the
        ' codes are not passed on.
        If Trim(cboWDConfirm.Text) = "" Then
            MsgBox(m_sMsg_34_Please_selected_a_valid_WD_Confirm)
            Exit Sub
        End If

        If Trim(cboWEConfirm.Text) = "" Then
            MsgBox(m_sMsg_34_Please_selected_a_valid_WE_Confirm)
            Exit Sub
        End If

        If Trim(cboWDCXL.Text) = "" Then
            MsgBox(m_sMsg_30_Please_selected_a_valid_WD_CXL)
            Exit Sub
        End If

        If Trim(cboWECXL.Text) = "" Then
            MsgBox(m_sMsg_30_Please_selected_a_valid_WE_CXL)
            Exit Sub
        End If

        ' The fields change only after every check has passed, so a failed check leaves them
        ' untouched and keeps the dialog open.
        m_SourceSeasonID = CInt(cboFrom.SelectedValue)
        m_DestSeasonID = CInt(cboTo.SelectedValue)

        m_WDConfirmID = CInt(cboWDConfirm.SelectedValue)
        m_WEConfirmID = CInt(cboWEConfirm.SelectedValue)
        m_WDCXLID = CInt(cboWDCXL.SelectedValue)
        m_WECXLID = CInt(cboWECXL.SelectedValue)


        ' With setup on, the order is EYCopySeason, then CopyYieldSeasonalRates. If either call
        ' throws, the handler exits before DialogResult is set and before the cursor is restored.
        If m_bZalriTroSetup = True Then
            EZ_Yield.EYCopySeason(m_SourceSeasonID, m_DestSeasonID, m_WDConfirmID, m_WEConfirmID, m_WDCXLID, m_WECXLID)
            EZ_Yield.CopyYieldSeasonalRates(m_SourceSeasonID, m_DestSeasonID)
            Me.DialogResult = DialogResult.OK
        Else
            EZ_Yield.CopyYieldSeasonalRates(m_SourceSeasonID, m_DestSeasonID)
            Me.DialogResult = DialogResult.OK
        End If

        ' Restores the cursor set at the top; the early Exit Sub paths above return without this
        ' step.
        Cursor.Current = Cursors.Arrow

        ' DialogResult is already OK here, so the caller sees OK after Close.
        Me.Close()

    End Sub

    ''' <summary>
    ''' The Cancel picture shows the "_B" image while the pointer is over it and the "_G" image
    ''' after it leaves.
    ''' </summary>
    Private Sub pbCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_G")
    End Sub

    Private Sub pbCancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_B")
    End Sub

    ''' <summary>
    ''' Uses the same "_G" image that Load sets first, so the OK picture looks the same before and
    ''' after any hover.
    ''' </summary>
    Private Sub pbOK_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseLeave
        pbOK.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbOKBox_G")
    End Sub

    Private Sub pbOK_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseEnter
        pbOK.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbOKBox")
    End Sub

    Private Sub GroupBox1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox1.Enter

    End Sub

    Private Sub cboTo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTo.SelectedIndexChanged

    End Sub
End Class
