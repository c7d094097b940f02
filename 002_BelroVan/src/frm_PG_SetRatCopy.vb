' A dialog that picks a source season, a destination season and four confirmation and CXL codes,
' then hands them to Pegasus copy routines. The caller can preset the source season and the four
' code IDs through the properties before showing it. Load fills six combo boxes from lookup
' tables, each with a blank row at index 0, then preselects any preset ID above zero. OK checks
' that two different seasons and all four codes are chosen and writes them back to the fields so
' the caller can read them after DialogResult OK. Option Compare Text makes string comparisons
' ignore case.
Option Compare Text

Imports BelroVan.Business

Public Class frm_PG_SetRatCopy

    ''' <summary>
    ''' Read during Load to exclude this season from the destination list, so it must be set before
    ''' the form loads; for example, 7 gives the filter "SeasonID &lt;&gt; 7".
    ''' </summary>
    Private m_SourceSeasonID As Integer
    Private m_DestSeasonID As Integer
    Private marrSeasonSrc As ArrayList
    Private marrSeasonDest As ArrayList
    Private m_bLoaded As Boolean

    ''' <summary>
    ''' Preset IDs are applied in Load only when above zero, and OK overwrites them with the user's
    ''' choices.
    ''' </summary>
    Private m_WDConfirmID As Integer
    Private m_WEConfirmID As Integer
    Private m_WDCXLID As Integer
    Private m_WECXLID As Integer

    Private marrWDConfirm As ArrayList
    Private marrWEConfirm As ArrayList
    Private marrWDCXL As ArrayList
    Private marrWECXL As ArrayList


    ''' <summary>
    ''' When true, OK also runs PGCopySeason with the four codes before the yield rate copy; when
    ''' false, only the yield rate copy runs.
    ''' </summary>
    Private m_bBestWesternSetup As Boolean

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

    Public Property BestWesternSetup() As Boolean
        Get
            Return m_bBestWesternSetup
        End Get
        Set(ByVal Value As Boolean)
            m_bBestWesternSetup = Value
        End Set
    End Property

    Private Sub frm_PG_SetRatCopy_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Starts the OK button on the same image its MouseLeave handler restores.
        pbOK.Image = frmPic.pbOKBox_G.Image

        m_bLoaded = False
        marrSeasonSrc = Utility.BuildComboArray("Season", "Description", "SeasonID", "StartDate", "", "", "StartDate", True)
        ' The destination filter is built once from the preset source season, so a later change to
        ' cboFrom does not refilter cboTo; the equality check in pbOK_Click covers that case.
        marrSeasonDest = Utility.BuildComboArray("Season", "Description", "SeasonID", "StartDate", "", "SeasonID <> " & m_SourceSeasonID, "StartDate", True)

        ' A blank row with ID 0 at index 0 stands for "nothing chosen"; the OK validation rejects
        ' any index of 0 or below.
        marrSeasonSrc.Insert(0, New ComboArray("", 0))
        marrSeasonDest.Insert(0, New ComboArray("", 0))


        ' Each combo gets its own ArrayList because combos bound to the same list share one
        ' currency manager and would move their selection together.
        marrWDConfirm = Utility.BuildComboArray("PG_ConfirmationCode", "ConfCodeDesc", "PG_ConfirmationCodeID", "ConfCode", "", "", "ConfCode", True)
        marrWEConfirm = Utility.BuildComboArray("PG_ConfirmationCode", "ConfCodeDesc", "PG_ConfirmationCodeID", "ConfCode", "", "", "ConfCode", True)

        marrWDCXL = Utility.BuildComboArray("PG_CXLCode", "CodeDesc", "PG_CXLCodeID", "CodeDesc", "", "", "CodeDesc", True)
        marrWECXL = Utility.BuildComboArray("PG_CXLCode", "CodeDesc", "PG_CXLCodeID", "CodeDesc", "", "", "CodeDesc", True)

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

        ' Every combo is reset to the blank row first, so any preset that is not applied below
        ' leaves it blank; cboTo has no preset and always starts blank.
        cboFrom.SelectedIndex = 0
        cboTo.SelectedIndex = 0

        cboWDConfirm.SelectedIndex = 0
        cboWEConfirm.SelectedIndex = 0

        cboWDCXL.SelectedIndex = 0
        cboWECXL.SelectedIndex = 0

        ' Only positive IDs are pushed into the combos, since 0 is the blank row's ID.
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

    Private Sub pbCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles pbCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Close()
    End Sub

    Private Sub pbOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles pbOK.Click

        ' The wait cursor is set back to Arrow only on the success path at the end.
        Cursor.Current = Cursors.WaitCursor

        'Window field validation
        If Trim(cboTo.Text) = "" Then

            MsgBox("Please selected a valid Season.")
            Exit Sub
        End If

        ' An index of 0 is the blank row and -1 is no selection, so both fail here.
        If cboFrom.SelectedIndex <= 0 Or cboTo.SelectedIndex <= 0 Then

            MsgBox("Please selected a valid Season.")
            Exit Sub
        End If

        ' The two lists come from the same table, so a season chosen in both has the same ID and
        ' is rejected here.
        If cboFrom.SelectedValue = cboTo.SelectedValue Then
            MsgBox("Seasons must be different.")
            Exit Sub
        End If

        ' Each code check fails on blank text or on the blank row, so the user must pick a real
        ' code.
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

        ' Stored back into the fields so the caller can read them through the properties once the
        ' dialog closes with OK.
        m_SourceSeasonID = cboFrom.SelectedValue
        m_DestSeasonID = cboTo.SelectedValue

        m_WDConfirmID = cboWDConfirm.SelectedValue
        m_WEConfirmID = cboWEConfirm.SelectedValue

        m_WDCXLID = cboWDCXL.SelectedValue
        m_WECXLID = cboWECXL.SelectedValue

        ' The four code IDs are passed only to PGCopySeason; both branches finish with the same
        ' yield rate copy and DialogResult OK.
        If m_bBestWesternSetup Then
            Pegasus.PGCopySeason(m_SourceSeasonID, m_DestSeasonID, m_WDConfirmID, m_WEConfirmID, m_WDCXLID, m_WECXLID)
            Pegasus.CopyYieldSeasonalRates(m_SourceSeasonID, m_DestSeasonID)

            Me.DialogResult = DialogResult.OK
        Else
            Pegasus.CopyYieldSeasonalRates(m_SourceSeasonID, m_DestSeasonID)
            Me.DialogResult = DialogResult.OK
        End If

        Cursor.Current = Cursors.Arrow
        Close()
    End Sub

    ''' <summary>
    ''' Hover images: entering shows the _B image, and leaving restores the _G image.
    ''' </summary>
    Private Sub pbCancel_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles pbCancel.MouseLeave
        pbCancel.Image = frmSAM_pic.pbCancel_G.Image
    End Sub

    Private Sub pbCancel_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles pbCancel.MouseEnter
        pbCancel.Image = frmSAM_pic.pbCancel_B.Image
    End Sub

    Private Sub pbOK_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles pbOK.MouseLeave
        pbOK.Image = frmPic.pbOKBox_G.Image
    End Sub

    ''' <summary>
    ''' The OK button swaps to pbOKBox on hover and back to pbOKBox_G on leave.
    ''' </summary>
    Private Sub pbOK_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles pbOK.MouseEnter
        pbOK.Image = frmPic.pbOKBox.Image
    End Sub

End Class
