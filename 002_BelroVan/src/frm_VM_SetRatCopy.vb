' Lets the user pick a source and a destination season plus four codes, then copies the source
' season's rates through RateTiger. The caller's property values must be in place before the form
' loads, because Load reads them to preselect the combos and to filter the destination list. Load
' fills each combo from a table, puts a blank entry with ID 0 at index 0, and binds it. OK
' validates every combo, writes the chosen IDs back into the same fields the properties expose,
' and then runs the copy.
Option Compare Text

Imports BelroVan.Business

''' <summary>
''' Dialog that copies one rate season onto another. The caller sets the source season, the default
''' codes and ZalriTroSetup, shows the form, and reads the chosen IDs back when it returns OK.
''' </summary>
Public Class frm_VM_SetRatCopy

    Private m_SourceSeasonID As integer
    Private m_DestSeasonID As integer
    Private marrSeasonSrc As ArrayList
    Private marrSeasonDest As ArrayList
    ''' <summary>
    ''' Set to False at the start of Load and to True only once every combo is bound and
    ''' preselected.
    ''' </summary>
    Private m_bLoaded As Boolean
    Private m_bZalriTroSetup As Boolean = False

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

    Public Property WDConfirmID() As Integer
        Get
            WDConfirmID = m_WDConfirmID
        End Get
        Set(ByVal Value As Integer)
            m_WDConfirmID = Value
        End Set
    End Property

    Public Property WEConfirmID() As Integer
        Get
            WEConfirmID = m_WEConfirmID
        End Get
        Set(ByVal Value As Integer)
            m_WEConfirmID = Value
        End Set
    End Property

    Public Property WDCXLID() As Integer
        Get
            WDCXLID = m_WDCXLID
        End Get
        Set(ByVal Value As Integer)
            m_WDCXLID = Value
        End Set
    End Property

    Public Property WECXLID() As Integer
        Get
            WECXLID = m_WECXLID
        End Get
        Set(ByVal Value As Integer)
            m_WECXLID = Value
        End Set
    End Property

    Public Property ZalriTroSetup() As Boolean
        Get
            ZalriTroSetup = m_bZalriTroSetup
        End Get
        Set(ByVal Value As Boolean)
            m_bZalriTroSetup = Value
        End Set
    End Property

    Private Sub frm_VM_SetRatCopy_Load(sender As Object, e As EventArgs) Handles Me.Load
        pbOK.Image = frmPic.pbOKBox_G.Image
        m_bLoaded = False
        marrSeasonSrc = Utility.BuildComboArray("Season", "Description", "SeasonID", "StartDate", "", "", "StartDate", True)
        ' The filter uses the caller's source ID, for example "SeasonID <> 12", so that season is
        ' left out of the destination list. It does not follow later changes to cboFrom.
        marrSeasonDest = Utility.BuildComboArray("Season", "Description", "SeasonID", "StartDate", "", "SeasonID <> " & m_SourceSeasonID, "StartDate", True)

        ' Inserted after the query rows, so database rows start at index 1 and ID 0 stands for no
        ' choice.
        marrSeasonSrc.Insert(0, New ComboArray("", 0))
        marrSeasonDest.Insert(0, New ComboArray("", 0))

        ' The two lists are built separately even though the queries match. Two ComboBoxes bound
        ' to the same list object would share one CurrencyManager, so picking in one would move
        ' the other.
        marrWDConfirm = Utility.BuildComboArray("VM_RT_ConfirmationCode", "ConfCodeDesc", "VM_RT_ConfirmationCodeID", "ConfCode", "", "", "ConfCode", True)
        marrWEConfirm = Utility.BuildComboArray("VM_RT_ConfirmationCode", "ConfCodeDesc", "VM_RT_ConfirmationCodeID", "ConfCode", "", "", "ConfCode", True)
        marrWDCXL = Utility.BuildComboArray("VM_RT_CXLCode", "CodeDesc", "VM_RT_CXLCodeID", "CodeDesc", "", "", "CodeDesc", True)
        marrWECXL = Utility.BuildComboArray("VM_RT_CXLCode", "CodeDesc", "VM_RT_CXLCodeID", "CodeDesc", "", "", "CodeDesc", True)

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

        ' Every combo starts on the blank entry. A caller value replaces it below only when that
        ' ID is above 0.
        cboFrom.SelectedIndex = 0
        cboTo.SelectedIndex = 0
        cboWDConfirm.SelectedIndex = 0
        cboWEConfirm.SelectedIndex = 0
        cboWDCXL.SelectedIndex = 0
        cboWECXL.SelectedIndex = 0

        ' SelectedValue picks by ID, not by position. For example, SourceSeasonID 12 selects the
        ' item whose ID is 12.
        If m_SourceSeasonID > 0 Then cboFrom.SelectedValue = m_SourceSeasonID

        If m_WDConfirmID > 0 Then cboWDConfirm.SelectedValue = m_WDConfirmID
        If m_WEConfirmID > 0 Then cboWEConfirm.SelectedValue = m_WEConfirmID
        If m_WDCXLID > 0 Then cboWDCXL.SelectedValue = m_WDCXLID
        If m_WECXLID > 0 Then cboWECXL.SelectedValue = m_WECXLID

        ' Attached after binding, and only to the two season combos.
        AddHandler cboFrom.KeyDown, AddressOf Utility.ComboKeyDown
        AddHandler cboTo.KeyDown, AddressOf Utility.ComboKeyDown

        m_bLoaded = True
    End Sub

    ''' <summary>
    ''' The fields are left untouched, so the properties still return whatever the caller set.
    ''' </summary>
    Private Sub pbCancel_Click(sender As Object, e As EventArgs) Handles pbCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' The checks run in order and stop at the first failure with a message. Nothing is written
    ''' back or copied until every check passes.
    ''' </summary>
    Private Sub pbOK_Click(sender As Object, e As EventArgs) Handles pbOK.Click
        Cursor.Current = Cursors.WaitCursor

        ' A blank Text is rejected even before the index is looked at.
        If Trim(cboTo.Text) = "" Then
            MsgBox("Please selected a valid Season.")
            Exit Sub
        End If

        ' Index 0 is the blank entry, so an index of 0 or below means no source or destination
        ' season.
        If cboFrom.SelectedIndex <= 0 Or cboTo.SelectedIndex <= 0 Then
            MsgBox("Please selected a valid Season.")
            Exit Sub
        End If

        ' This is needed because the destination list excludes only the caller's original source.
        ' If the user picks another season in cboFrom, that season can also be chosen in cboTo.
        If cboFrom.SelectedValue = cboTo.SelectedValue Then
            MsgBox("Seasons must be different.")
            Exit Sub
        End If


        ' Each code combo must show text and sit on a real entry past the blank one at index 0.
        If Trim(cboWDConfirm.Text) = "" Or cboWDConfirm.SelectedIndex <= 0 Then
            MsgBox("Please selected a valid WD Confirm")
            Exit Sub
        End If

        If Trim(cboWEConfirm.Text) = "" Or cboWEConfirm.SelectedIndex <= 0 Then
            MsgBox("Please selected a valid WE Confirm")
            Exit Sub
        End If

        If Trim(cboWDCXL.Text) = "" Or cboWDCXL.SelectedIndex <= 0 Then
            MsgBox("Please selected a valid WD CXL")
            Exit Sub
        End If

        If Trim(cboWECXL.Text) = "" Or cboWECXL.SelectedIndex <= 0 Then
            MsgBox("Please selected a valid WE CXL")
            Exit Sub
        End If

        ' The caller's values are overwritten only here, after validation. So after OK the
        ' properties return the user's choices, not the defaults.
        m_SourceSeasonID = cboFrom.SelectedValue
        m_DestSeasonID = cboTo.SelectedValue

        m_WDConfirmID = cboWDConfirm.SelectedValue
        m_WEConfirmID = cboWEConfirm.SelectedValue
        m_WDCXLID = cboWDCXL.SelectedValue
        m_WECXLID = cboWECXL.SelectedValue

        ' ZalriTroSetup must be set before the form is shown. Only then is the season copied to
        ' the rate channel with the four codes. Yield seasonal rates are copied either way, after
        ' the channel copy.
        If m_bZalriTroSetup = True Then
            ' The channel copy gets all four code IDs. The yield copy uses only the two season
            ' IDs.
            RateTiger.VMCopySeason(m_SourceSeasonID, m_DestSeasonID, m_WDConfirmID, m_WEConfirmID, m_WDCXLID, m_WECXLID)
            RateTiger.CopyYieldSeasonalRates(m_SourceSeasonID, m_DestSeasonID)
            Me.DialogResult = DialogResult.OK
        Else
            RateTiger.CopyYieldSeasonalRates(m_SourceSeasonID, m_DestSeasonID)
            Me.DialogResult = DialogResult.OK
        End If

        ' The arrow cursor is restored just before the form closes on success.
        Cursor.Current = Cursors.Arrow
        Me.Close()
    End Sub

    Private Sub pbCancel_MouseLeave(sender As Object, e As EventArgs) Handles pbCancel.MouseLeave
        pbCancel.Image = frmSAM_pic.pbCancel_G.Image
    End Sub

    Private Sub pbCancel_MouseEnter(sender As Object, e As EventArgs) Handles pbCancel.MouseEnter
        pbCancel.Image = frmSAM_pic.pbCancel_B.Image
    End Sub

    ''' <summary>
    ''' The _G image is the resting state, and Load sets it too, so pbOK looks the same before the
    ''' first hover as after one.
    ''' </summary>
    Private Sub pbOK_MouseLeave(sender As Object, e As EventArgs) Handles pbOK.MouseLeave
        pbOK.Image = frmPic.pbOKBox_G.Image
    End Sub

    ''' <summary>
    ''' Hover swaps in the other image. MouseLeave puts the resting one back.
    ''' </summary>
    Private Sub pbOK_MouseEnter(sender As Object, e As EventArgs) Handles pbOK.MouseEnter
        pbOK.Image = frmPic.pbOKBox.Image
    End Sub

    Private Sub GroupBox1_Enter(sender As Object, e As EventArgs) Handles GroupBox1.Enter

    End Sub

    ''' <summary>
    ''' Choosing a destination triggers nothing here. cboTo is read only when OK is clicked.
    ''' </summary>
    Private Sub cboTo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboTo.SelectedIndexChanged


    End Sub
End Class
