' Lets the user pick a source season, a different destination season and four codes (weekday and
' weekend confirmation and CXL), then copies the source season's data into the destination. Load
' fills six combo boxes from database tables, puts a blank row with ID 0 at the top of each, and
' preselects any IDs the caller set beforehand. pbOK_Click checks every choice in a fixed order
' and stops at the first failure, leaving the dialog open. Only after every check passes does it
' store the choices in the fields behind the public properties and run the copy. Option Compare
' Text makes the string tests below case-insensitive.
Option Compare Text

Imports BelroVan.Business
Imports BelroVan.Business.InnLink
Imports BelroVan.Business.Translate

''' <summary>
''' Dialog that copies one season into another. The caller sets SourceSeasonID, and optionally the
''' four code IDs and ZalriTroSetup, before showing it. After OK, DestSeasonID and the code IDs hold
''' the user's choices.
''' </summary>
Public Class frm_ILSetRatCopy

    ''' <summary>
    ''' These message fields are public, so a caller can replace the text before showing the dialog.
    ''' pbOK_Click passes them to MsgBox when a check fails.
    ''' </summary>
    Public m_sMsg_31_Please_selected_a_valid_Season As String = "Please selected a valid Season."
    Public m_sMsg_26_Seasons_must_be_different As String = "Seasons must be different."

    Public m_sMsg_34_Please_selected_a_valid_WD_Confirm As String = "Please selected a valid WD Confirm"
    Public m_sMsg_34_Please_selected_a_valid_WE_Confirm As String = "Please selected a valid WE Confirm"
    Public m_sMsg_30_Please_selected_a_valid_WD_CXL As String = "Please selected a valid WD CXL"
    Public m_sMsg_30_Please_selected_a_valid_WE_CXL As String = "Please selected a valid WE CXL"

    ''' <summary>
    ''' m_SourceSeasonID is read by Load, so it must be set before the form is shown. Both fields
    ''' are overwritten from the combos when OK succeeds.
    ''' </summary>
    Private m_SourceSeasonID, m_DestSeasonID As Integer

    ''' <summary>
    ''' marrSeasonDest is built without the source season, while marrSeasonSrc lists every season.
    ''' Both start with a blank row.
    ''' </summary>
    Private marrSeasonSrc, marrSeasonDest As ArrayList

    ''' <summary>
    ''' This is False while Load binds and preselects the combos, and True once that finishes.
    ''' </summary>
    Private m_bLoaded As Boolean

    Private m_bZalriTroSetup As Boolean

    ''' <summary>
    ''' Load uses these as preselections when they are greater than 0. pbOK_Click then replaces them
    ''' with the user's choices.
    ''' </summary>
    Private m_WDConfirmID, m_WEConfirmID, m_WDCXLID, m_WECXLID As Integer
    Private marrWDConfirm, marrWEConfirm, marrWDCXL, marrWECXL As ArrayList

    Public Property SourceSeasonID As Integer
        Get
            Return m_SourceSeasonID
        End Get
        Set(ByVal Value As Integer)
            m_SourceSeasonID = Value
        End Set
    End Property

    Public Property DestSeasonID As Integer
        Get
            Return m_DestSeasonID
        End Get
        Set(ByVal Value As Integer)
            m_DestSeasonID = Value
        End Set
    End Property

    Public Property WDConfirmID As Integer
        Get
            Return m_WDConfirmID
        End Get
        Set(ByVal Value As Integer)
            m_WDConfirmID = Value
        End Set
    End Property
    Public Property WEConfirmID As Integer
        Get
            Return m_WEConfirmID
        End Get
        Set(ByVal Value As Integer)
            m_WEConfirmID = Value
        End Set
    End Property
    Public Property WDCXLID As Integer
        Get
            Return m_WDCXLID
        End Get
        Set(ByVal Value As Integer)
            m_WDCXLID = Value
        End Set
    End Property
    Public Property WECXLID As Integer
        Get
            Return m_WECXLID
        End Get
        Set(ByVal Value As Integer)
            m_WECXLID = Value
        End Set
    End Property

    Public Property ZalriTroSetup As Boolean
        Get
            Return m_bZalriTroSetup
        End Get
        Set(ByVal Value As Boolean)
            m_bZalriTroSetup = Value
        End Set
    End Property

    ''' <summary>
    ''' Each list is bound before SelectedIndex or SelectedValue is set, because those setters need
    ''' a data source to select from.
    ''' </summary>
    Private Sub frm_ILSetRatCopy_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Translate Form
        Globals.Translate.TranslateForm(Me)

        pbOK.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbOKBox_G")

        m_bLoaded = False

        marrSeasonSrc = Utility.BuildComboArray("Season", "Description", "SeasonID", "StartDate", "", "", "StartDate", True)
        ' The filter leaves the caller's source season out of the destination list. For example,
        ' if SourceSeasonID is 5, season 5 cannot be chosen in cboTo.
        marrSeasonDest = Utility.BuildComboArray("Season", "Description", "SeasonID", "StartDate", "", "SeasonID <> " & m_SourceSeasonID, "StartDate", True)
        ' The blank row at index 0 has ID 0, so SelectedIndex 0 means nothing is chosen.
        ' pbOK_Click rejects that with its SelectedIndex <= 0 tests.
        marrSeasonSrc.Insert(0, New ComboArray("", 0))
        marrSeasonDest.Insert(0, New ComboArray("", 0))

        marrWDConfirm = Utility.BuildComboArray("IL_ConfirmationCode", "ConfCodeDesc", "IL_ConfirmationCodeID", "ConfCode", "", "", "ConfCode", True)
        marrWEConfirm = Utility.BuildComboArray("IL_ConfirmationCode", "ConfCodeDesc", "IL_ConfirmationCodeID", "ConfCode", "", "", "ConfCode", True)
        marrWDCXL = Utility.BuildComboArray("IL_CXLCode", "CodeDesc", "IL_CXLCodeID", "CodeDesc", "", "", "CodeDesc", True)
        marrWECXL = Utility.BuildComboArray("IL_CXLCode", "CodeDesc", "IL_CXLCodeID", "CodeDesc", "", "", "CodeDesc", True)

        'Insert a blank row to the top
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

        ' Every combo starts on its blank row. A preselection below only replaces it when the
        ' stored ID is positive.
        cboFrom.SelectedIndex = 0
        cboTo.SelectedIndex = 0

        cboWDConfirm.SelectedIndex = 0
        cboWEConfirm.SelectedIndex = 0

        cboWDCXL.SelectedIndex = 0
        cboWECXL.SelectedIndex = 0

        ' The dialog does not preselect a destination season. The user always has to choose one.
        If m_SourceSeasonID > 0 Then
            cboFrom.SelectedValue = m_SourceSeasonID
        End If

        If m_WDConfirmID > 0 Then
            cboWDConfirm.SelectedValue = m_WDConfirmID
        End If

        If m_WEConfirmID > 0 Then
            cboWEConfirm.SelectedValue = m_WEConfirmID
        End If

        If m_WDCXLID > 0 Then
            cboWDCXL.SelectedValue = m_WDCXLID
        End If

        If m_WECXLID > 0 Then
            cboWECXL.SelectedValue = m_WECXLID
        End If

        AddHandler cboFrom.KeyDown, AddressOf Utility.ComboKeyDown
        AddHandler cboTo.KeyDown, AddressOf Utility.ComboKeyDown

        m_bLoaded = True

    End Sub

    Private Sub pbCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.Click

        Me.DialogResult = DialogResult.Cancel
        Me.Close()

    End Sub

    ''' <summary>
    ''' Checks run in a fixed order: destination text, both season indexes, season equality, then
    ''' the four codes. The first one that fails shows its message and exits without changing any
    ''' stored ID.
    ''' </summary>
    Private Sub pbOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.Click

        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        If Trim(cboTo.Text) = "" Then
            MsgBox(m_sMsg_31_Please_selected_a_valid_Season)
            Exit Sub
        End If

        If cboFrom.SelectedIndex <= 0 Or cboTo.SelectedIndex <= 0 Then
            MsgBox(m_sMsg_31_Please_selected_a_valid_Season)
            Exit Sub
        End If

        ' cboTo's list leaves out only the original source season, so the two can still match if
        ' the user changes cboFrom. For example, with SourceSeasonID 5, picking season 7 in both
        ' combos is rejected here.
        If cboFrom.SelectedValue = cboTo.SelectedValue Then
            MsgBox(m_sMsg_26_Seasons_must_be_different)
            Exit Sub
        End If

        ' Both the text and the index are tested. A blank or whitespace-only entry fails even when
        ' the index check alone would pass.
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

        ' The choices are stored only after all checks pass, so the properties keep the caller's
        ' values if the user cancels.
        m_SourceSeasonID = cboFrom.SelectedValue
        m_DestSeasonID = cboTo.SelectedValue

        m_WDConfirmID = cboWDConfirm.SelectedValue
        m_WEConfirmID = cboWEConfirm.SelectedValue
        m_WDCXLID = cboWDCXL.SelectedValue
        m_WECXLID = cboWECXL.SelectedValue

        ' Both branches copy the yield seasonal rates. Only when ZalriTroSetup is True are the
        ' season dates and the four codes copied first, through ILCopySeason.
        If m_bZalriTroSetup = True Then
            'Copy the season dates
            ILCopySeason(m_SourceSeasonID, m_DestSeasonID, m_WDConfirmID, m_WEConfirmID, m_WDCXLID, m_WECXLID)

            'copy yield season history table also
            CopyYieldSeasonalRates(m_SourceSeasonID, m_DestSeasonID)

            Me.DialogResult = DialogResult.OK
        Else
            'copy yield season history table also
            CopyYieldSeasonalRates(m_SourceSeasonID, m_DestSeasonID)
            Me.DialogResult = DialogResult.OK
        End If

        ' The cursor goes back to the arrow only on this success path.
        Windows.Forms.Cursor.Current = Cursors.Arrow

        Me.Close()

    End Sub

    ''' <summary>
    ''' The "_G" image is the resting look and the "_B" image is the hover look. Cancel uses the
    ''' "frmSAM_pics" set, while OK uses "frmPics".
    ''' </summary>
    Private Sub pbCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave

        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_G")

    End Sub

    Private Sub pbCancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter

        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_B")

    End Sub

    Private Sub pbOK_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseLeave

        pbOK.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbOKBox_G")

    End Sub

    ''' <summary>
    ''' The OK button's resting image is also set in Load, so it looks right before any mouse
    ''' movement.
    ''' </summary>
    Private Sub pbOK_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseEnter

        pbOK.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbOKBox")

    End Sub

    Private Sub GroupBox1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox1.Enter

    End Sub


    Private Sub cboTo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboTo.SelectedIndexChanged

    End Sub
End Class
