' A modal dialog that picks a source season, a destination season and four codes (WD Confirm, WE
' Confirm, WD CXL, WE CXL), then runs the InnPoints season copy routines. The caller can preset
' the ID properties before showing the form. Load fills every combo from Utility.BuildComboArray,
' puts a blank entry at index 0, and preselects any preset IDs. On OK, pbOK_Click validates each
' combo and writes the chosen IDs back into the fields, so the caller can read them through the
' properties after the dialog closes. It then copies yield seasonal rates, and first calls
' IPCopySeason only when ZalriTroSetup is True.
Option Compare Text

Imports BelroVan.Business

Public Class frm_IPSetRatCopy
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Read by Load, so it must be set before the form is shown: it preselects cboFrom and is left
    ''' out of the destination list. After OK it holds the chosen source.
    ''' </summary>
    Private m_SourceSeasonID As Integer
    ''' <summary>
    ''' Written only by pbOK_Click. Load never reads it, so a preset value does not preselect cboTo.
    ''' </summary>
    Private m_DestSeasonID As Integer
    Public Property SourceSeasonID() As Integer
        Set(ByVal value As Integer)
            m_SourceSeasonID = value
        End Set
        Get
            Return m_SourceSeasonID
        End Get
    End Property

    Public Property DestSeasonID() As Integer
        Set(ByVal value As Integer)
            m_DestSeasonID = value
        End Set
        Get
            Return m_DestSeasonID
        End Get
    End Property

    ''' <summary>
    ''' Each of these lists gets a blank ComboArray("", 0) at index 0, so index 0 always means
    ''' "nothing chosen".
    ''' </summary>
    Private marrSeasonSrc As ArrayList
    Private marrSeasonDest As ArrayList
    ''' <summary>
    ''' Cleared at the start of Load and set only after all bindings, preselections and key handlers
    ''' are in place.
    ''' </summary>
    Private m_bLoaded As Boolean
    ''' <summary>
    ''' Decides in pbOK_Click whether IPCopySeason runs before the yield-rate copy.
    ''' </summary>
    Private m_bZalriTroSetup As Boolean


    ''' <summary>
    ''' Preset by the caller to preselect the matching code combos, then overwritten with the user's
    ''' choices on OK. A value of 0 or less leaves the blank entry selected.
    ''' </summary>
    Private m_WDConfirmID As Integer
    Private m_WEConfirmID As Integer
    Private m_WDCXLID As Integer
    Private m_WECXLID As Integer
    Public Property WDConfirmID() As Integer
        Set(ByVal value As Integer)
            m_WDConfirmID = value
        End Set
        Get
            Return m_WDConfirmID
        End Get
    End Property
    Public Property WEConfirmID() As Integer
        Set(ByVal value As Integer)
            m_WEConfirmID = value
        End Set
        Get
            Return m_WEConfirmID
        End Get
    End Property
    Public Property WDCXLID() As Integer
        Set(ByVal value As Integer)
            m_WDCXLID = value
        End Set
        Get
            Return m_WDCXLID
        End Get
    End Property
    Public Property WECXLID() As Integer
        Set(ByVal value As Integer)
            m_WECXLID = value
        End Set
        Get
            Return m_WECXLID
        End Get
    End Property
    Public Property ZalriTroSetup() As Boolean
        Set(ByVal value As Boolean)
            m_bZalriTroSetup = value
        End Set
        Get
            Return m_bZalriTroSetup
        End Get
    End Property
    ''' <summary>
    ''' Every combo gets its own list, even when two queries are identical. Two ComboBoxes bound to
    ''' the same list object on one form share a binding position, so choosing in one would move the
    ''' other.
    ''' </summary>
    Private marrWDConfirm As ArrayList
    Private marrWEConfirm As ArrayList
    Private marrWDCXL As ArrayList
    Private marrWECXL As ArrayList

    Private Sub frm_IPSetRatCopy_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        pbOK.Image = frmPic.pbOKBox_G.Image

        m_bLoaded = False

        marrSeasonSrc = Utility.BuildComboArray("Season", "Description", "SeasonID", "StartDate", "", "", "StartDate", True)
        ' The destination query adds the filter "SeasonID <> source". For example, with
        ' SourceSeasonID = 5, season 5 never appears in cboTo. With an unset source of 0, the
        ' filter only drops an ID of 0.
        marrSeasonDest = Utility.BuildComboArray("Season", "Description", "SeasonID", "StartDate", "", "SeasonID <> " & m_SourceSeasonID, "StartDate", True)

        ' The blank entries are inserted after the lists are built, so they sit at index 0, which
        ' pbOK_Click rejects as no selection.
        marrSeasonSrc.Insert(0, New ComboArray("", 0))
        marrSeasonDest.Insert(0, New ComboArray("", 0))

        marrWDConfirm = Utility.BuildComboArray("IP_ConfirmationCode", "ConfCodeDesc", "IP_ConfirmationCodeID", "ConfCode", "", "", "ConfCode", True)
        marrWEConfirm = Utility.BuildComboArray("IP_ConfirmationCode", "ConfCodeDesc", "IP_ConfirmationCodeID", "ConfCode", "", "", "ConfCode", True)
        marrWDCXL = Utility.BuildComboArray("IP_CXLCode", "CodeDesc", "IP_CXLCodeID", "CodeDesc", "", "", "CodeDesc", True)
        marrWECXL = Utility.BuildComboArray("IP_CXLCode", "CodeDesc", "IP_CXLCodeID", "CodeDesc", "", "", "CodeDesc", True)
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

        ' Every combo starts on the blank entry, so any preset below that is not applied still
        ' leaves a defined selection.
        cboFrom.SelectedIndex = 0
        cboTo.SelectedIndex = 0
        cboWDConfirm.SelectedIndex = 0
        cboWEConfirm.SelectedIndex = 0
        cboWDCXL.SelectedIndex = 0
        cboWECXL.SelectedIndex = 0

        ' Only positive IDs are applied; 0 keeps the blank entry.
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

    Private Sub pbOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.Click
        Cursor.Current = Cursors.WaitCursor

        ' The checks run in order. The first failure shows a message and exits with the dialog
        ' still open and no fields changed.
        If Trim(cboTo.Text) = "" Then
            MsgBox("Please selected a valid Season.")
            Exit Sub
        End If

        ' Index 0 is the blank entry and -1 means no item, so both are rejected.
        If cboFrom.SelectedIndex <= 0 Or cboTo.SelectedIndex <= 0 Then
            MsgBox("Please selected a valid Season.")
            Exit Sub
        End If

        ' cboTo only excludes the preset source, so this check is still needed. For example, with
        ' a preset source of 5, the user can switch cboFrom to 7 and also pick 7 in cboTo.
        If cboFrom.SelectedValue = cboTo.SelectedValue Then
            MsgBox("Seasons must be different.")
            Exit Sub
        End If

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

        ' SelectedValue is the ComboArray "ID" member. Storing it here is what lets the caller
        ' read the result through the properties.
        m_SourceSeasonID = CInt(cboFrom.SelectedValue)
        m_DestSeasonID = CInt(cboTo.SelectedValue)

        m_WDConfirmID = CInt(cboWDConfirm.SelectedValue)
        m_WEConfirmID = CInt(cboWEConfirm.SelectedValue)
        m_WDCXLID = CInt(cboWDCXL.SelectedValue)
        m_WECXLID = CInt(cboWECXL.SelectedValue)

        ' Both branches copy yield seasonal rates and return OK. Only this branch first passes the
        ' four code IDs to IPCopySeason.
        If m_bZalriTroSetup = True Then
            InnPoints.IPCopySeason(m_SourceSeasonID, m_DestSeasonID, m_WDConfirmID, m_WEConfirmID, m_WDCXLID, m_WECXLID)

            InnPoints.CopyYieldSeasonalRates(m_SourceSeasonID, m_DestSeasonID)

            Me.DialogResult = Windows.Forms.DialogResult.OK
        Else
            InnPoints.CopyYieldSeasonalRates(m_SourceSeasonID, m_DestSeasonID)

            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If

        Cursor.Current = Cursors.Arrow
        Me.Close()
    End Sub

    Private Sub pbCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave
        ' Hover feedback swaps in shared images from frmSAM_pic and frmPic. The "_G" image shows
        ' while the mouse is outside, matching what Load sets for pbOK.
        pbCancel.Image = frmSAM_pic.pbCancel_G.Image
    End Sub

    Private Sub pbCancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter
        pbCancel.Image = frmSAM_pic.pbCancel_B.Image
    End Sub

    Private Sub pbOK_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseLeave
        pbOK.Image = frmPic.pbOKBox_G.Image
    End Sub

    Private Sub pbOK_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseEnter
        pbOK.Image = frmPic.pbOKBox.Image
    End Sub

    Private Sub GroupBox1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox1.Enter

    End Sub

    Private Sub cboTo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboTo.SelectedIndexChanged

    End Sub
End Class
