' Option Compare Text makes string comparisons in this file ignore case. The dialog picks a source
' season, a destination season and four codes (WDConfirm, WEConfirm, WDCXL, WECXL), then copies
' season data through MakeRes. A caller may preset the properties before showing it. Load fills
' six combos from Utility.BuildComboArray and then applies those presets. OK validates the
' choices, writes them back into the same fields, runs the copy and closes with DialogResult.OK,
' so the caller can read the chosen IDs afterwards.
Option Compare Text
Imports BelroVan.Business
Public Class frm_MRSetRatCopy
#Region " Member Variables "
    ''' <summary>
    ''' Also used at load time to leave the preset source season out of the destination list.
    ''' </summary>
    Private m_SourceSeasonID As Integer
    Private m_DestSeasonID As Integer
    Private marrSeasonSrc As ArrayList
    Private marrSeasonDest As ArrayList
    ''' <summary>
    ''' False while Load is filling and preselecting the combos, true once Load has finished.
    ''' </summary>
    Private m_bLoaded As Boolean
    ''' <summary>
    ''' Chosen by the caller. When true, pbOK_Click runs CopyMRSeason before CopyYieldSeasonalRates.
    ''' When false, only the yield rates are copied.
    ''' </summary>
    Private m_bMakeResSetup As Boolean

    Private m_WDConfirmID As Integer
    Private m_WEConfirmID As Integer
    Private m_WDCXLID As Integer
    Private m_WECXLID As Integer
    Private marrWDConfirm As ArrayList
    Private marrWEConfirm As ArrayList
    Private marrWDCXL As ArrayList
    Private marrWECXL As ArrayList
#End Region

#Region " Properties "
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

    Public Property MakeResSetup() As Boolean
        Get
            Return m_bMakeResSetup
        End Get
        Set(ByVal Value As Boolean)
            m_bMakeResSetup = Value
        End Set
    End Property
#End Region

    Private Sub frm_MRSetRatCopy_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Starts the OK picture in the same state that pbOK_MouseLeave restores.
        pbOK.Image = frmPic.pbOKBox_G.Image

        m_bLoaded = False

        marrSeasonSrc = Utility. _
            BuildComboArray("Season", "Description", "SeasonID", "StartDate", _
                            "", "", "StartDate", True)
        ' The filter is built from the source ID as it stands at load time. A preset of 5 gives
        ' "SeasonID <> 5", and no preset gives "SeasonID <> 0". The list is not rebuilt when
        ' cboFrom changes later, so pbOK_Click still has to compare the two seasons.
        marrSeasonDest = Utility. _
            BuildComboArray("Season", "Description", "SeasonID", "StartDate", _
                            "", "SeasonID <> " & m_SourceSeasonID, "StartDate", True)

        ' A blank entry with ID 0 sits at index 0 and means "nothing chosen". pbOK_Click rejects
        ' any SelectedIndex of 0 or less.
        marrSeasonSrc.Insert(0, New ComboArray("", 0))
        marrSeasonDest.Insert(0, New ComboArray("", 0))

        marrWDConfirm = Utility. _
            BuildComboArray("MR_ConfirmationCode", "ConfCodeDesc", "MR_ConfirmationCodeID", _
                            "ConfCode", "", "", "ConfCode", True)

        marrWEConfirm = Utility. _
            BuildComboArray("MR_ConfirmationCode", "ConfCodeDesc", "MR_ConfirmationCodeID", _
                            "ConfCode", "", "", "ConfCode", True)

        marrWDCXL = Utility. _
            BuildComboArray("MR_CXLCode", "CodeDesc", "MR_CXLCodeID", _
                            "CodeDesc", "", "", "CodeDesc", True)

        marrWECXL = Utility. _
            BuildComboArray("MR_CXLCode", "CodeDesc", "MR_CXLCodeID", _
                            "CodeDesc", "", "", "CodeDesc", True)

        ' Same blank-at-index-0 rule for the four code lists, so the index checks in pbOK_Click
        ' work the same way for every combo.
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

        ' Every combo is reset to the blank entry first. The preset IDs below then override this
        ' only when they are positive.
        cboFrom.SelectedIndex = 0
        cboTo.SelectedIndex = 0
        cboWDConfirm.SelectedIndex = 0
        cboWEConfirm.SelectedIndex = 0
        cboWDCXL.SelectedIndex = 0
        cboWECXL.SelectedIndex = 0

        ' No preset is applied to cboTo here, so the destination always starts blank and must be
        ' picked by the user.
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

        ' Attached only after the data sources and selections are set.
        AddHandler cboFrom.KeyDown, AddressOf Utility.ComboKeyDown
        AddHandler cboTo.KeyDown, AddressOf Utility.ComboKeyDown
        m_bLoaded = True
    End Sub

    Private Sub pbCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub pbOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.Click
        Cursor.Current = Cursors.WaitCursor

        If Trim(cboTo.Text) = "" Then
            MsgBox("Please selected a valid Season.")
            Exit Sub
        End If

        ' Index 0 is the blank entry, and -1 means no item is selected. Either one fails this
        ' check.
        If cboFrom.SelectedIndex <= 0 Or cboTo.SelectedIndex <= 0 Then
            MsgBox("Please selected a valid Season.")
            Exit Sub
        End If

        ' Needed because the user can change cboFrom after load, so the destination list may still
        ' contain the chosen source. The two SelectedValue objects are compared late-bound.
        If cboFrom.SelectedValue = cboTo.SelectedValue Then
            MsgBox("Seasons must be different.")
            Exit Sub
        End If

        ' Each code needs both non-blank text and a real list entry, checked in a fixed order.
        ' Only the first failing check shows its message.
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

        ' Only reached after every check passes. The Object SelectedValues are converted to
        ' Integer here, and the properties then return the user's choices.
        m_SourceSeasonID = cboFrom.SelectedValue
        m_DestSeasonID = cboTo.SelectedValue
        m_WDConfirmID = cboWDConfirm.SelectedValue
        m_WEConfirmID = cboWEConfirm.SelectedValue
        m_WDCXLID = cboWDCXL.SelectedValue
        m_WECXLID = cboWECXL.SelectedValue

        ' Both branches copy the yield seasonal rates with the same two season IDs. Only the setup
        ' branch also passes the four code IDs to CopyMRSeason.
        If m_bMakeResSetup Then
            MakeRes.CopyMRSeason(m_SourceSeasonID, m_DestSeasonID, m_WDConfirmID, m_WEConfirmID, m_WDCXLID, m_WECXLID)
            MakeRes.CopyYieldSeasonalRates(m_SourceSeasonID, m_DestSeasonID)

            Me.DialogResult = DialogResult.OK
        Else
            MakeRes.CopyYieldSeasonalRates(m_SourceSeasonID, m_DestSeasonID)
            Me.DialogResult = DialogResult.OK
        End If

        ' Restored only on the path that finished the copy. The earlier Exit Sub returns happen
        ' before this line.
        Cursor.Current = Cursors.Arrow

        Me.Close()
    End Sub

    ''' <summary>
    ''' Cancel and OK swap between a hover picture on MouseEnter and a resting picture on
    ''' MouseLeave.
    ''' </summary>
    Private Sub pbCancel_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave
        pbCancel.Image = frmSAM_pic.pbCancel_G.Image
    End Sub

    Private Sub pbCancel_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter
        pbCancel.Image = frmSAM_pic.pbCancel_B.Image
    End Sub

    Private Sub pbOK_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.MouseLeave
        pbOK.Image = frmPic.pbOKBox_G.Image
    End Sub

    Private Sub pbOK_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.MouseEnter
        pbOK.Image = frmPic.pbOKBox.Image
    End Sub
End Class
