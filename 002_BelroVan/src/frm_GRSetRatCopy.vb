' Lets the user pick a source and a destination season plus weekday and weekend confirmation and
' CXL codes, then copies seasonal rates between the two seasons through GenaRes. Load fills six
' combo boxes from lookup tables via Utility.BuildComboArray, puts a blank entry with ID 0 at the
' top of each, and preselects any IDs the caller already set. The OK handler validates the
' selections and writes them back into the fields behind the properties. It then runs one or two
' copy calls, depending on ZalriTroSetup, and closes with DialogResult.OK. Text compare mode makes
' the string comparisons in this file case-insensitive.
Option Compare Text

Imports BelroVan.Business

''' <summary>
''' Dialog that copies one season's yield seasonal rates to another. Set SourceSeasonID,
''' ZalriTroSetup and any preset code IDs before showing it, because Load reads them. After
''' DialogResult.OK the chosen IDs can be read back through the same properties.
''' </summary>
Public Class frm_GRSetRatCopy
    ''' <summary>
    ''' Set by the caller before Load. It both preselects cboFrom and is built into the filter for
    ''' the destination list. OK overwrites it with the chosen season.
    ''' </summary>
    Private m_SourceSeasonID As Integer
    Private m_DestSeasonID As Integer
    Private marrSeasonSrc As ArrayList
    Private marrSeasonDest As ArrayList
    Private m_bLoaded As Boolean
    Private m_bZalriTroSetup As Boolean

    Private m_WDConfirmID As Integer
    Private m_WEConfirmID As Integer
    Private m_WDCXLID As Integer
    Private m_WECXLID As Integer

    ''' <summary>
    ''' Each combo gets its own list, even where the weekday and weekend lists hold the same rows.
    ''' Combos bound to one list object share a single position in the form's BindingContext and
    ''' would change selection together.
    ''' </summary>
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

    Private Sub frm_GRSetRatCopy_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        pbOK.Image = frmPic.pbOKBox_G.Image
        m_bLoaded = False

        ' Both season lists are ordered by StartDate.
        marrSeasonSrc = Utility.BuildComboArray("Season", "Description", "SeasonID", "StartDate", "", "", "StartDate", True)
        ' The destination filter is built from m_SourceSeasonID at load time. For example, a
        ' preset of 5 gives "SeasonID <> 5", so season 5 is missing from cboTo but still present
        ' in cboFrom.
        marrSeasonDest = Utility.BuildComboArray("Season", "Description", "SeasonID", "StartDate", "", "SeasonID <> " & m_SourceSeasonID, "StartDate", True)

        ' The blank entry with ID 0 stands for "nothing chosen". Validation in pbOK_Click rejects
        ' index 0 and empty text.
        marrSeasonSrc.Insert(0, New ComboArray("", 0))
        marrSeasonDest.Insert(0, New ComboArray("", 0))

        marrWDConfirm = Utility.BuildComboArray("GR_ConfirmationCode", "ConfCodeDesc", "GR_ConfirmationCodeID", "ConfCode", "", "", "ConfCode", True)
        marrWEConfirm = Utility.BuildComboArray("GR_ConfirmationCode", "ConfCodeDesc", "GR_ConfirmationCodeID", "ConfCode", "", "", "ConfCode", True)
        marrWDCXL = Utility.BuildComboArray("GR_CXLCode", "CodeDesc", "GR_CXLCodeID", "CodeDesc", "", "", "CodeDesc", True)
        marrWECXL = Utility.BuildComboArray("GR_CXLCode", "CodeDesc", "GR_CXLCodeID", "CodeDesc", "", "", "CodeDesc", True)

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

        ' Binding a DataSource can select the first bound row. Setting index 0 makes every combo
        ' start on the blank entry before any presets are applied.
        cboFrom.SelectedIndex = 0
        cboTo.SelectedIndex = 0
        cboWDConfirm.SelectedIndex = 0
        cboWEConfirm.SelectedIndex = 0
        cboWDCXL.SelectedIndex = 0
        cboWECXL.SelectedIndex = 0

        ' Only positive IDs are applied, so a caller that leaves a property at 0 keeps the blank
        ' entry selected.
        If m_SourceSeasonID > 0 Then
            cboFrom.SelectedValue = m_SourceSeasonID
        End If

        If m_WDConfirmID > 0 Then cboWDConfirm.SelectedValue = m_WDConfirmID
        If m_WEConfirmID > 0 Then cboWEConfirm.SelectedValue = m_WEConfirmID
        If m_WDCXLID > 0 Then cboWDCXL.SelectedValue = m_WDCXLID
        If m_WECXLID > 0 Then cboWECXL.SelectedValue = m_WECXLID

        ' The handlers are attached here, after the DataSource is set. Load runs once per form
        ' instance.
        AddHandler cboFrom.KeyDown, AddressOf Utility.ComboKeyDown
        AddHandler cboTo.KeyDown, AddressOf Utility.ComboKeyDown

        m_bLoaded = True
    End Sub

    Private Sub pbCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub pbOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.Click

        Cursor.Current = Cursors.WaitCursor

        ' The blank entry has empty description text, so this rejects it even before the index
        ' check below.
        If Trim(cboTo.Text) = "" Then
            MsgBox("Please selected a valid Season.")
            Exit Sub
        End If

        ' The check "<= 0" catches both the blank entry (index 0) and no selection at all (index
        ' -1).
        If cboFrom.SelectedIndex <= 0 Or cboTo.SelectedIndex <= 0 Then
            MsgBox("Please selected a valid Season.")
            Exit Sub
        End If

        ' cboTo excludes only the season that was preset at load. If the user then changes cboFrom
        ' to, say, season 7, cboTo can still offer 7, and this check stops copying a season onto
        ' itself.
        If cboFrom.SelectedValue = cboTo.SelectedValue Then
            MsgBox("Seasons must be different.")
            Exit Sub
        End If

        ' The four code checks depend on the blank entry's empty description. They are required in
        ' both branches below, even though only the ZalriTroSetup branch passes the codes on.
        If Trim(cboWDConfirm.Text) = "" Then
            MsgBox("Please selected a valid WD Confirm")
            Exit Sub
        End If

        If Trim(cboWEConfirm.Text) = "" Then
            MsgBox("Please selected a valid WE Confirm")
            Exit Sub
        End If

        If Trim(cboWDCXL.Text) = "" Then
            MsgBox("Please selected a valid WD CXL")
            Exit Sub
        End If

        If Trim(cboWECXL.Text) = "" Then
            MsgBox("Please selected a valid WE CXL")
            Exit Sub
        End If


        ' The selections are stored before the copy calls so the caller can read them back through
        ' the properties after DialogResult.OK.
        m_SourceSeasonID = CInt(cboFrom.SelectedValue)
        m_DestSeasonID = CInt(cboTo.SelectedValue)
        m_WDConfirmID = CInt(cboWDConfirm.SelectedValue)
        m_WEConfirmID = CInt(cboWEConfirm.SelectedValue)
        m_WDCXLID = CInt(cboWDCXL.SelectedValue)
        m_WECXLID = CInt(cboWECXL.SelectedValue)

        ' With ZalriTroSetup set, GRCopySeason receives the seasons and all four codes, and it
        ' runs before the seasonal rates are copied. Otherwise only the rates are copied.
        If m_bZalriTroSetup = True Then
            GenaRes.GRCopySeason(m_SourceSeasonID, m_DestSeasonID, m_WDConfirmID, m_WEConfirmID, m_WDCXLID, m_WECXLID)
            GenaRes.CopyYieldSeasonalRates(m_SourceSeasonID, m_DestSeasonID)
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Else
            GenaRes.CopyYieldSeasonalRates(m_SourceSeasonID, m_DestSeasonID)
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If

        Cursor.Current = Cursors.Arrow
        Me.Close()

    End Sub

    ''' <summary>
    ''' The hover handlers swap between the grey and highlighted images that are kept on the shared
    ''' picture forms. Load sets the grey OK image first.
    ''' </summary>
    Private Sub pbCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave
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

    Private Sub GroupBox1_Enter(sender As System.Object, e As System.EventArgs) Handles GroupBox1.Enter

    End Sub

    Private Sub cboTo_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboTo.SelectedIndexChanged

    End Sub

End Class
