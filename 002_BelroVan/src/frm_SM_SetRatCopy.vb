' Dialog that picks a source season, a destination season and weekday/weekend confirmation and
' cancellation codes, then runs the season copy. The caller may set the ID properties before
' showing the form, and Load uses them to preselect the combos. OK validates the combos and writes
' the chosen IDs back into the same fields, where the properties can read them after the dialog
' closes. It then calls CopyYieldSeasonalRates, preceded by SMCopySeason only when
' BestWesternSetup is true.
Option Compare Text
Option Strict Off
Option Explicit On

Imports BelroVan.Business
Imports BelroVan.Business.SiteMinder
Public Class frm_SM_SetRatCopy
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Read at Load to preselect cboFrom and to exclude that season from the destination list, then
    ''' overwritten with the user's choice on OK.
    ''' </summary>
    Private m_SourceSeasonID As Integer
    Private m_DestSeasonID As Integer

    Private marrSeasonSrc As System.Collections.ArrayList
    Private marrSeasonDest As System.Collections.ArrayList
    Private m_bLoaded As Boolean
    ''' <summary>
    ''' Chooses whether OK also runs SMCopySeason before the rate copy.
    ''' </summary>
    Private m_bBestWesternSetup As Boolean

    Private m_WDConfirmID As Integer
    Private m_WEConfirmID As Integer
    Private m_WDCXLID As Integer
    Private m_WECXLID As Integer

    Private marrWDConfirm As System.Collections.ArrayList
    Private marrWEConfirm As System.Collections.ArrayList
    Private marrWDCXL As System.Collections.ArrayList
    Private marrWECXL As System.Collections.ArrayList

    ''' <summary>
    ''' Validation texts shown by pbOK_Click; public and assignable, so other code can swap the
    ''' wording.
    ''' </summary>
    Public m_sMsg_31_Please_selected_a_valid_Season As String = "Please selected a valid Season."
    Public m_sMsg_26_Seasons_must_be_different As String = "Seasons must be different."

    Public m_sMsg_34_Please_selected_a_valid_WD_Confirm As String = "Please selected a valid WD Confirm"
    Public m_sMsg_34_Please_selected_a_valid_WE_Confirm As String = "Please selected a valid WE Confirm"
    Public m_sMsg_30_Please_selected_a_valid_WD_CXL As String = "Please selected a valid WD CXL"
    Public m_sMsg_30_Please_selected_a_valid_WE_CXL As String = "Please selected a valid WE CXL"

    ''' <summary>
    ''' The ID properties are inputs before ShowDialog and outputs after an OK close; Cancel leaves
    ''' them as they were set.
    ''' </summary>
    Public Property SourceSeasonID() As Integer
        Get
            Return m_SourceSeasonID
        End Get
        Set(ByVal nSourceSeasonID As Integer)
            m_SourceSeasonID = nSourceSeasonID
        End Set
    End Property

    Public Property DestSeasonID() As Integer
        Get
            Return m_DestSeasonID
        End Get
        Set(ByVal nDestSeasonID As Integer)
            m_DestSeasonID = nDestSeasonID
        End Set
    End Property

    Public Property WDConfirmID() As Integer
        Get
            Return m_WDConfirmID
        End Get
        Set(ByVal value As Integer)
            m_WDConfirmID = value
        End Set
    End Property

    Public Property WEConfirmID() As Integer
        Get
            Return m_WEConfirmID
        End Get
        Set(ByVal value As Integer)
            m_WEConfirmID = value
        End Set
    End Property

    Public Property WDCXLID() As Integer
        Get
            Return m_WDCXLID
        End Get
        Set(ByVal value As Integer)
            m_WDCXLID = value
        End Set
    End Property

    Public Property WECXLID() As Integer
        Get
            Return m_WECXLID
        End Get
        Set(ByVal value As Integer)
            m_WECXLID = value
        End Set
    End Property

    Public Property BestWesternSetup() As Boolean
        Get
            Return m_bBestWesternSetup
        End Get
        Set(ByVal Value As Boolean)
            m_bBestWesternSetup = Value
        End Set
    End Property

    Private Sub frm_SM_SetRatCopy_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Call Globals.Translate.TranslateForm(Me)
        pbOK.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbOKBox_G")

        m_bLoaded = False

        marrSeasonSrc = Utility.BuildComboArray("Season", "Description", "SeasonID", "StartDate", "", "", "StartDate", True)
        ' The filter is built once from the preset source, e.g. 5 gives "SeasonID <> 5"; it is not
        ' rebuilt when cboFrom changes, so pbOK_Click still checks that the seasons differ.
        marrSeasonDest = Utility.BuildComboArray("Season", "Description", "SeasonID", "StartDate", "", "SeasonID <> " & m_SourceSeasonID, "StartDate", True)
        ' A blank entry with ID 0 at index 0 stands for "nothing chosen"; validation rejects
        ' SelectedIndex 0 or -1.
        marrSeasonSrc.Insert(0, New ComboArray("", 0))
        marrSeasonDest.Insert(0, New ComboArray("", 0))

        marrWDConfirm = Utility.BuildComboArray("SM_ConfirmationCode", "ConfCodeDesc", "SM_ConfirmationCodeID", "ConfCode", "", "", "ConfCode", True)
        ' Built as a separate list from the weekday one so each combo binds to its own list and
        ' the two selections stay independent.
        marrWEConfirm = Utility.BuildComboArray("SM_ConfirmationCode", "ConfCodeDesc", "SM_ConfirmationCodeID", "ConfCode", "", "", "ConfCode", True)
        marrWDCXL = Utility.BuildComboArray("SM_CXLCode", "CodeDesc", "SM_CXLCodeID", "CodeDesc", "", "", "CodeDesc", True)
        marrWECXL = Utility.BuildComboArray("SM_CXLCode", "CodeDesc", "SM_CXLCodeID", "CodeDesc", "", "", "CodeDesc", True)
        marrWDConfirm.Insert(0, New ComboArray("", 0))
        marrWEConfirm.Insert(0, New ComboArray("", 0))
        marrWDCXL.Insert(0, New ComboArray("", 0))
        marrWECXL.Insert(0, New ComboArray("", 0))

        Me.cboWDConfirm.DataSource = marrWDConfirm
        ' These strings must match property names on ComboArray or binding shows and returns the
        ' wrong values.
        Me.cboWDConfirm.DisplayMember = "Description"
        Me.cboWDConfirm.ValueMember = "ID"

        Me.cboWEConfirm.DataSource = marrWEConfirm
        Me.cboWEConfirm.DisplayMember = "Description"
        Me.cboWEConfirm.ValueMember = "ID"

        Me.cboWDCXL.DataSource = marrWDCXL
        Me.cboWDCXL.DisplayMember = "Description"
        Me.cboWDCXL.ValueMember = "ID"

        Me.cboWECXL.DataSource = marrWECXL
        Me.cboWECXL.DisplayMember = "Description"
        Me.cboWECXL.ValueMember = "ID"

        Me.cboFrom.DataSource = marrSeasonSrc
        Me.cboFrom.DisplayMember = "Description"
        Me.cboFrom.ValueMember = "ID"


        Me.cboTo.DataSource = marrSeasonDest
        Me.cboTo.DisplayMember = "Description"
        Me.cboTo.ValueMember = "ID"

        ' Every combo starts on the blank entry, so a zero preset leaves it unchosen.
        Me.cboFrom.SelectedIndex = 0
        Me.cboTo.SelectedIndex = 0

        Me.cboWDConfirm.SelectedIndex = 0
        Me.cboWEConfirm.SelectedIndex = 0
        Me.cboWDCXL.SelectedIndex = 0
        Me.cboWECXL.SelectedIndex = 0

        ' Only the source season is preselected; a preset DestSeasonID is not applied to cboTo.
        If m_SourceSeasonID > 0 Then
            'Set the combo default
            Me.cboFrom.SelectedValue = m_SourceSeasonID
        End If

        If m_WDConfirmID > 0 Then Me.cboWDConfirm.SelectedValue = m_WDConfirmID
        If m_WEConfirmID > 0 Then Me.cboWEConfirm.SelectedValue = m_WEConfirmID
        If m_WDCXLID > 0 Then Me.cboWDCXL.SelectedValue = m_WDCXLID
        If m_WECXLID > 0 Then Me.cboWECXL.SelectedValue = m_WECXLID

        ' Only the two season combos get the shared key handler.
        AddHandler cboFrom.KeyDown, AddressOf Utility.ComboKeyDown
        AddHandler cboTo.KeyDown, AddressOf Utility.ComboKeyDown


        m_bLoaded = True
    End Sub

    Private Sub pbCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles pbCancel.Click

        ' Nothing is copied and no field is changed, so the caller sees its own preset IDs.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub pbOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles pbOK.Click
        Dim sTemp As String
        Cursor.Current = Cursors.WaitCursor

        'Validations
        sTemp = Trim(Me.cboTo.Text)
        ' Catches an empty destination before the index checks.
        If sTemp = "" Then
            'Please selected a valid Season.
            MsgBox(m_sMsg_31_Please_selected_a_valid_Season)
            Exit Sub
        End If

        ' Index 0 is the blank row and -1 is no selection, so both count as invalid.
        If Me.cboFrom.SelectedIndex <= 0 Or Me.cboTo.SelectedIndex <= 0 Then
            'Please selected a valid Season.
            MsgBox(m_sMsg_31_Please_selected_a_valid_Season)
            Exit Sub
        End If

        ' Values are compared late-bound; picking season 7 in both combos stops here.
        If Me.cboFrom.SelectedValue = Me.cboTo.SelectedValue Then
            'Seasons must be different.
            MsgBox(m_sMsg_26_Seasons_must_be_different)
            Exit Sub
        End If

        'BWH Validation
        If Trim(cboWDConfirm.Text) = "" Or cboWDConfirm.SelectedIndex <= 0 Then
            MsgBox(m_sMsg_34_Please_selected_a_valid_WD_Confirm)
            Exit Sub
        End If
        If Trim(cboWEConfirm.Text) = "" Or cboWEConfirm.SelectedIndex <= 0 Then
            MsgBox(m_sMsg_34_Please_selected_a_valid_WE_Confirm)
            Exit Sub
        End If
        If Trim(cboWDCXL.Text) = "" Or cboWDCXL.SelectedIndex <= 0 Then
            MsgBox(m_sMsg_30_Please_selected_a_valid_WD_CXL)
            Exit Sub
        End If
        If Trim(cboWECXL.Text) = "" Or cboWECXL.SelectedIndex <= 0 Then
            MsgBox(m_sMsg_30_Please_selected_a_valid_WE_CXL)
            Exit Sub
        End If

        ' SelectedValue is converted implicitly to Integer; the earlier checks make sure a real
        ' row, not the blank one, is selected.
        m_SourceSeasonID = cboFrom.SelectedValue
        m_DestSeasonID = cboTo.SelectedValue

        m_WDConfirmID = cboWDConfirm.SelectedValue
        m_WEConfirmID = cboWEConfirm.SelectedValue
        m_WDCXLID = cboWDCXL.SelectedValue
        m_WECXLID = cboWECXL.SelectedValue

        ' SMCopySeason runs first with all six IDs; the rate copy follows in both branches, and
        ' only in this branch does SMCopySeason also run.
        If m_bBestWesternSetup Then
            'Copy the season
            SMCopySeason(m_SourceSeasonID, m_DestSeasonID, m_WDConfirmID, m_WEConfirmID, m_WDCXLID, m_WECXLID)
            'Copy the yield seasonal rates
            CopyYieldSeasonalRates(m_SourceSeasonID, m_DestSeasonID)
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Else
            'Copy the yield seasonal rates
            CopyYieldSeasonalRates(m_SourceSeasonID, m_DestSeasonID)
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If

        Cursor.Current = Cursors.Arrow
        ' DialogResult is already OK, so the caller can tell a completed copy from Cancel.
        Me.Close()
    End Sub

    Private Sub pbCancel_MouseLeave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles pbCancel.MouseLeave
        ' Restores the grey Cancel image when the pointer leaves; MouseEnter swaps in the "_B"
        ' variant.
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_G")
    End Sub

    Private Sub pbCancel_MouseEnter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles pbCancel.MouseEnter
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_B")
    End Sub
    Private Sub pbOK_MouseLeave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles pbOK.MouseLeave
        ' Returns OK to the same grey image that Load set, undoing the hover image from
        ' MouseEnter.
        pbOK.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbOKBox_G")
    End Sub
    Private Sub pbOK_MouseEnter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles pbOK.MouseEnter
        pbOK.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbOKBox")
    End Sub

End Class
