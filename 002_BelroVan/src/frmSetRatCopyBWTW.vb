' Runs a dialog in which the user picks a source season, a destination season, and weekday and
' weekend confirmation and CXL codes, then copies season rate data through TwoWay. The caller may
' preset the ID properties before showing the form. Load fills six combo boxes, each headed by a
' blank entry with ID 0, and preselects any preset ID above zero. OK validates the choices, writes
' them back into the same fields, runs the copy and closes with DialogResult OK. The caller can
' then read the chosen IDs through the properties.
Option Compare Text

Imports BelroVan.Business

Public Class frmSetRatCopyBWTW

    ''' <summary>
    ''' Read during Load both to preselect cboFrom and to filter the destination list, so it must be
    ''' set before the form is shown; OK overwrites it with the user's choice.
    ''' </summary>
    Private m_SourceSeasonID As Integer
    Private m_DestSeasonID As Integer
    Private marrSeasonSrc As ArrayList
    Private marrSeasonDest As ArrayList
    ''' <summary>
    ''' False while Load fills and preselects the combos, and True once Load finishes.
    ''' </summary>
    Private m_bLoaded As Boolean
    ''' <summary>
    ''' Chooses the copy path in pbOK_Click: when True, CopyBWSeason runs before the yield rate
    ''' copy.
    ''' </summary>
    Private m_bBestWesternSetup As Boolean
    Private m_WDConfirmID As Integer
    Private m_WEConfirmID As Integer
    Private m_WDCXLID As Integer
    Private m_WECXLID As Integer
    Private marrWDConfirm As ArrayList
    Private marrWEConfirm As ArrayList
    Private marrWDCXL As ArrayList
    Private marrWECXL As ArrayList
    ''' <summary>
    ''' These prompt texts are Public, so a caller can replace them before the form is shown.
    ''' </summary>
    Public m_sMsg_Please_select_a_valid_S As String = "Please select a valid Season."
    Public m_sMsg_Seasons_must_be_different As String = "Seasons must be different."
    Public m_sMsg_Please_select_a_valid_WD As String = "Please select a valid WD Confirm"
    Public m_sMsg_Please_select_a_valid_WE As String = "Please select a valid WE Confirm"
    Public m_sMsg_Please_select_a_valid_WD_CXL As String = "Please select a valid WD CXL"
    Public m_sMsg_Please_select_a_valid_WE_CXL As String = "Please select a valid WE CXL"

    Property SourceSeasonID() As Integer
        Get
            Return m_SourceSeasonID
        End Get
        Set(value As Integer)
            m_SourceSeasonID = value
        End Set
    End Property

    Property DestSeasonID() As Integer
        Get
            Return m_DestSeasonID
        End Get
        Set(value As Integer)
            m_DestSeasonID = value
        End Set
    End Property

    Property WDConfirmID() As Integer
        Get
            Return m_WDConfirmID
        End Get
        Set(value As Integer)
            m_WDConfirmID = value
        End Set
    End Property

    Property WEConfirmID() As Integer
        Get
            Return m_WEConfirmID
        End Get
        Set(value As Integer)
            m_WEConfirmID = value
        End Set
    End Property

    Property WDCXLID() As Integer
        Get
            Return m_WDCXLID
        End Get
        Set(value As Integer)
            m_WDCXLID = value
        End Set
    End Property

    Property WECXLID() As Integer
        Get
            Return m_WECXLID
        End Get
        Set(value As Integer)
            m_WECXLID = value
        End Set
    End Property

    Property BestWesternSetup() As Boolean
        Get
            Return m_bBestWesternSetup
        End Get
        Set(value As Boolean)
            m_bBestWesternSetup = value
        End Set
    End Property

    Private Sub frmSetRatCopyBWTW_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Globals.Translate.TranslateForm(Me)

        pbOK.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbOKBox_G")

        m_bLoaded = False
        marrSeasonSrc = BuildComboArray("Season", "Description", "SeasonID", "StartDate", "", "", "StartDate", True)
        ' The destination list is built with a clause excluding SourceSeasonID as it stood at load
        ' time; at 0 it excludes only a row whose ID is 0.
        marrSeasonDest = BuildComboArray("Season", "Description", "SeasonID", "StartDate", "", "SeasonID <> " & m_SourceSeasonID, "StartDate", True)
        ' Index 0 becomes a blank entry with ID 0, which pbOK_Click treats as "nothing chosen".
        marrSeasonSrc.Insert(0, New ComboArray("", 0))
        marrSeasonDest.Insert(0, New ComboArray("", 0))

        marrWDConfirm = BuildComboArray("TW_ConfirmationCode", "ConfCodeDesc", "TW_ConfirmationCodeID", "ConfCode", "", "", "ConfCode", True)
        marrWEConfirm = BuildComboArray("TW_ConfirmationCode", "ConfCodeDesc", "TW_ConfirmationCodeID", "ConfCode", "", "", "ConfCode", True)
        marrWDCXL = BuildComboArray("TW_CXLCode", "CodeDesc", "TW_CXLCodeID", "CodeDesc", "", "", "CodeDesc", True)
        marrWECXL = BuildComboArray("TW_CXLCode", "CodeDesc", "TW_CXLCodeID", "CodeDesc", "", "", "CodeDesc", True)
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

        ' Each combo starts on its blank entry, and a preset ID above zero then overrides it. No
        ' preset is applied to cboTo.
        cboFrom.SelectedIndex = 0
        cboTo.SelectedIndex = 0

        cboWDConfirm.SelectedIndex = 0
        cboWEConfirm.SelectedIndex = 0
        cboWDCXL.SelectedIndex = 0
        cboWECXL.SelectedIndex = 0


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

        ' Only the two season lists get the shared ComboKeyDown handler.
        AddHandler cboFrom.KeyDown, AddressOf BelroVan.Business.Utility.ComboKeyDown
        AddHandler cboTo.KeyDown, AddressOf BelroVan.Business.Utility.ComboKeyDown

        m_bLoaded = True

    End Sub

    Private Sub pbCancel_Click(sender As Object, e As EventArgs) Handles pbCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Each check shows its message and returns, which leaves the dialog open for the user to
    ''' correct the choice.
    ''' </summary>
    Private Sub pbOK_Click(sender As Object, e As EventArgs) Handles pbOK.Click

        Cursor.Current = Cursors.WaitCursor

        If Trim(cboTo.Text) = "" Then
            MsgBox(m_sMsg_Please_select_a_valid_S)
            Return
        End If

        ' A SelectedIndex of 0 is the blank entry and -1 is no selection, so "<= 0" rejects both.
        If cboFrom.SelectedIndex <= 0 Or cboTo.SelectedIndex <= 0 Then
            MsgBox(m_sMsg_Please_select_a_valid_S)
            Return
        End If

        ' The destination list only excludes the season preset at load, so the user can still pick
        ' the same season in both lists. For example, From ID 5 and To ID 5 show this message.
        If cboFrom.SelectedValue = cboTo.SelectedValue Then
            MsgBox(m_sMsg_Seasons_must_be_different)
            Return
        End If

        ' The code lists are checked by their text alone, so the blank first entry, whose
        ' Description is empty, is what fails here.
        If Trim(cboWDConfirm.Text) = "" Then
            MsgBox(m_sMsg_Please_select_a_valid_WD)
            Return
        End If

        If Trim(cboWEConfirm.Text) = "" Then
            MsgBox(m_sMsg_Please_select_a_valid_WE)
            Return
        End If

        If Trim(cboWDCXL.Text) = "" Then
            MsgBox(m_sMsg_Please_select_a_valid_WD_CXL)
            Return
        End If

        If Trim(cboWECXL.Text) = "" Then
            MsgBox(m_sMsg_Please_select_a_valid_WE_CXL)
            Return
        End If


        ' SelectedValue is an Object holding the entry's ID. It is converted and stored so the
        ' caller can read the choices through the properties after OK.
        m_SourceSeasonID = CInt(cboFrom.SelectedValue)
        m_DestSeasonID = CInt(cboTo.SelectedValue)
        m_WDConfirmID = CInt(cboWDConfirm.SelectedValue)
        m_WEConfirmID = CInt(cboWEConfirm.SelectedValue)
        m_WDCXLID = CInt(cboWDCXL.SelectedValue)
        m_WECXLID = CInt(cboWECXL.SelectedValue)


        ' Both paths require all four codes, but only the setup path passes them on, to
        ' CopyBWSeason. The yield rate copy takes just the two season IDs.
        If m_bBestWesternSetup Then
            TwoWay.CopyBWSeason(m_SourceSeasonID, m_DestSeasonID, m_WDConfirmID, m_WEConfirmID, m_WDCXLID, m_WECXLID)
            TwoWay.CopyYieldSeasonalRates(m_SourceSeasonID, m_DestSeasonID)

            Me.DialogResult = Windows.Forms.DialogResult.OK
        Else
            TwoWay.CopyYieldSeasonalRates(m_SourceSeasonID, m_DestSeasonID)
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If

        ' Restores the cursor that was set to WaitCursor at the start of a successful OK.
        Cursor.Current = Cursors.Arrow
        Me.Close()

    End Sub

    ''' <summary>
    ''' The Cancel image switches between its "_G" and "_B" versions as the pointer leaves and
    ''' enters.
    ''' </summary>
    Private Sub pbCancel_MouseLeave(sender As Object, e As EventArgs) Handles pbCancel.MouseLeave
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_G")
    End Sub

    Private Sub pbCancel_MouseEnter(sender As Object, e As EventArgs) Handles pbCancel.MouseEnter
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_B")
    End Sub


    ''' <summary>
    ''' The OK image switches between "pbOKBox_G" and "pbOKBox" as the pointer leaves and enters.
    ''' </summary>
    Private Sub pbOK_MouseLeave(sender As Object, e As EventArgs) Handles pbOK.MouseLeave
        pbOK.Image = Globals.Translate.GetTranslatedImage("frmPic", "pbOKBox_G")
    End Sub

    Private Sub pbOK_MouseEnter(sender As Object, e As EventArgs) Handles pbOK.MouseEnter
        pbOK.Image = Globals.Translate.GetTranslatedImage("frmPic", "pbOKBox")
    End Sub

    Private Sub GroupBox1_Enter(sender As Object, e As EventArgs) Handles GroupBox1.Enter

    End Sub

    ''' <summary>
    ''' A change in the destination list triggers nothing here; seasons are checked only when OK is
    ''' clicked.
    ''' </summary>
    Private Sub cboTo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboTo.SelectedIndexChanged

    End Sub
End Class
