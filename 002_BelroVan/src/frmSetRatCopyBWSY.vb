' Lets the user pick a source and a destination season plus four confirmation and cancellation
' codes, then copies seasonal data from one season to the other. The caller sets the ID properties
' and the setup flag before showing the form. Load builds blank-headed combo lists and preselects
' any IDs above zero. OK validates the choices, writes the selected IDs back into the same
' properties, runs one or two copy routines depending on the flag, and closes with DialogResult OK
' so the caller can read the results. Text comparison makes string equality tests
' case-insensitive.
Option Compare Text

Imports BelroVan.Business

Public Class frmSetRatCopyBWSY

    ''' <summary>
    ''' Message texts are public fields read only when a check fails, so they can be replaced from
    ''' outside before OK is clicked.
    ''' </summary>
    Public m_sMsg_0x73514317_Please_selected_a_valid_WD_CXL As String = "Please selected a valid WD CXL"
    Public m_sMsg_0x40437d1d_Please_selected_a_valid_WE_Conf As String = "Please selected a valid WE Confirm"
    Public m_sMsg_0x40437d1c_Please_selected_a_valid_WD_Conf As String = "Please selected a valid WD Confirm"
    Public m_sMsg_0x23d95cb0_Seasons_must_be_different As String = "Seasons must be different."
    Public m_sMsg_0x33460479_Please_selected_a_valid_Season As String = "Please selected a valid Season."
    Public m_sMsg_0x73504317_Please_selected_a_valid_WE_CXL As String = "Please selected a valid WE CXL"

    ''' <summary>
    ''' Serves as both input and output. Load uses it to preselect cboFrom and to leave it out of
    ''' the destination list, and OK overwrites it with the chosen season.
    ''' </summary>
    Dim m_SourceSeasonID As Integer
    ''' <summary>
    ''' Output only: Load never reads it, and OK fills it from cboTo.
    ''' </summary>
    Dim m_DestSeasonID As Integer
    Dim marrSeasonSrc As ArrayList
    Dim marrSeasonDest As ArrayList
    Dim m_bLoaded As Boolean
    ''' <summary>
    ''' Chooses whether OK runs the extra season-and-codes copy before the seasonal-rate copy.
    ''' </summary>
    Dim m_bBestWesternSetup As Boolean
    Dim m_WDConfirmID As Integer        'Code ID for WD Confirm combo
    Dim m_WEConfirmID As Integer        'Code ID for WE Confirm combo
    Dim m_WDCXLID As Integer        'Code ID for WD CXL combo
    Dim m_WECXLID As Integer        'Code ID for WE CXL combo

    'WD and WE Confirmation code lists
    Dim marrWDConfirm As ArrayList
    Dim marrWEConfirm As ArrayList

    'WD and WE CXL code lists
    Dim marrWDCXL As ArrayList
    Dim marrWECXL As ArrayList

#Region "Properties"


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

    ''' <summary>
    ''' Must be set before the form is shown, because it is read only inside pbOK_Click.
    ''' </summary>
    Public Property BestWesternSetup() As Boolean
        Get
            Return m_bBestWesternSetup
        End Get
        Set(ByVal value As Boolean)
            m_bBestWesternSetup = value
        End Set
    End Property
#End Region

    Private Sub frmSetRatCopyBWSY_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Globals.Translate.TranslateForm(Me)
        pbOK.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbOKBox_G")

        m_bLoaded = False

        'Build Season arrays based on current Season setup
        marrSeasonSrc = Utility.BuildComboArray("Season", "Description", "SeasonID", "StartDate", "", "", "StartDate", True)
        ' The filter is fixed at load time from m_SourceSeasonID. If the caller passed 7, season 7
        ' never appears in cboTo, but the list is not rebuilt when cboFrom changes, so OK still
        ' has to check that the two seasons differ.
        marrSeasonDest = Utility.BuildComboArray("Season", "Description", "SeasonID", "StartDate", "", "SeasonID <> " & CStr(m_SourceSeasonID), "StartDate", True)

        'Insert a blank line at the top so the combo defaults to nothing
        marrSeasonSrc.Insert(0, New ComboArray("", 0))
        marrSeasonDest.Insert(0, New ComboArray("", 0))

        'Set sources
        marrWDConfirm = Utility.BuildComboArray("Sy_ConfirmationCode", "ConfCodeDesc", "Sy_ConfirmationCodeID", "ConfCode", "", "", "ConfCode", True)
        marrWEConfirm = Utility.BuildComboArray("Sy_ConfirmationCode", "ConfCodeDesc", "Sy_ConfirmationCodeID", "ConfCode", "", "", "ConfCode", True)

        marrWDCXL = Utility.BuildComboArray("Sy_CXLCode", "CodeDesc", "Sy_CXLCodeID", "CodeDesc", "", "", "CodeDesc", True)
        marrWECXL = Utility.BuildComboArray("Sy_CXLCode", "CodeDesc", "Sy_CXLCodeID", "CodeDesc", "", "", "CodeDesc", True)


        'Insert a blank line at the top so the combo defaults to nothing
        marrWDConfirm.Insert(0, New ComboArray("", 0))
        marrWEConfirm.Insert(0, New ComboArray("", 0))

        marrWDCXL.Insert(0, New ComboArray("", 0))
        marrWECXL.Insert(0, New ComboArray("", 0))

        'Assign sources to combos
        cboWDConfirm.DataSource = marrWDConfirm
        ' DisplayMember and ValueMember name the ComboArray members that supply the shown text and
        ' the value returned by SelectedValue.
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

        'Assign sources to combos
        cboFrom.DataSource = marrSeasonSrc
        cboFrom.DisplayMember = "Description"
        cboFrom.ValueMember = "ID"
        cboTo.DataSource = marrSeasonDest
        cboTo.DisplayMember = "Description"
        cboTo.ValueMember = "ID"

        'Default to blank line
        cboFrom.SelectedIndex = 0
        cboTo.SelectedIndex = 0

        cboWDConfirm.SelectedIndex = 0
        cboWEConfirm.SelectedIndex = 0
        cboWDCXL.SelectedIndex = 0
        cboWECXL.SelectedIndex = 0

        'Default to input settings Best Western Setup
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
        ' Assign arrow keypress trap:
        AddHandler cboFrom.KeyDown, AddressOf Utility.ComboKeyDown
        AddHandler cboTo.KeyDown, AddressOf Utility.ComboKeyDown

        m_bLoaded = True
    End Sub

    Private Sub pbCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.Click
        ' Lets a caller using ShowDialog tell a cancel apart from a completed copy.
        Me.DialogResult = Windows.forms.Dialogresult.Cancel
        Me.Close()
    End Sub

    Private Sub pbOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.Click

        Cursor.Current = Cursors.WaitCursor

        ' The checks run in a fixed order and stop at the first failure. cboTo is checked by its
        ' text first, then both season combos by index, where index 0 (blank) or -1 (no selection)
        ' is rejected.
        If Trim(cboTo.Text) = "" Then
            MsgBox(m_sMsg_0x33460479_Please_selected_a_valid_Season)
            Exit Sub
        End If

        If cboFrom.SelectedIndex <= 0 Or cboTo.SelectedIndex <= 0 Then
            MsgBox(m_sMsg_0x33460479_Please_selected_a_valid_Season)
            Exit Sub
        End If

        ' The SelectedValue objects are compared by value. For example, from ID 15 and to ID 15
        ' shows the "must be different" message and copies nothing.
        If cboFrom.SelectedValue = cboTo.SelectedValue Then
            MsgBox(m_sMsg_0x23d95cb0_Seasons_must_be_different)
            Exit Sub
        End If

        ' The four code combos are checked only by their displayed text, so the blank entry at
        ' index 0 fails because its description is empty.
        If Trim(cboWDConfirm.Text) = "" Then
            MsgBox(m_sMsg_0x40437d1c_Please_selected_a_valid_WD_Conf)
            Exit Sub
        End If
        If Trim(cboWEConfirm.Text) = "" Then
            MsgBox(m_sMsg_0x40437d1d_Please_selected_a_valid_WE_Conf)
            Exit Sub
        End If
        If Trim(cboWDCXL.Text) = "" Then
            MsgBox(m_sMsg_0x73514317_Please_selected_a_valid_WD_CXL)
            Exit Sub
        End If
        If Trim(cboWECXL.Text) = "" Then
            MsgBox(m_sMsg_0x73504317_Please_selected_a_valid_WE_CXL)
            Exit Sub
        End If


        ' Integer conversion of the bound IDs. These assignments are what the caller reads back
        ' after the dialog closes.
        m_SourceSeasonID = cboFrom.SelectedValue
        m_DestSeasonID = cboTo.SelectedValue

        m_WDConfirmID = cboWDConfirm.SelectedValue
        m_WEConfirmID = cboWEConfirm.SelectedValue
        m_WDCXLID = cboWDCXL.SelectedValue
        m_WECXLID = cboWECXL.SelectedValue

        'Copy Season and rates and rate modifiers from one Season to another for Best Western Setup
        If m_bBestWesternSetup Then
            'Copy Custom Season and Rates and Custom Rate Modifers
            SynXis.CopySYSeason(m_SourceSeasonID, m_DestSeasonID, m_WDConfirmID, m_WEConfirmID, m_WDCXLID, m_WECXLID)

            SynXis.CopyYieldSeasonalRates(m_SourceSeasonID, m_DestSeasonID)

            Me.DialogResult = windows.Forms.Dialogresult.OK
        Else

            'Copy Seasonal Rate and Seasonal Rate Modifier from one Season to another - Yield Statistic setup
            SynXis.CopyYieldSeasonalRates(m_SourceSeasonID, m_DestSeasonID)
                Me.DialogResult = windows.Forms.Dialogresult.OK

        End If
        Cursor.Current = Cursors.Arrow
        Me.Close()
    End Sub

    Private Sub pbCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave
        ' Leaving the button restores the "_G" image and entering switches to the "_B" image. The
        ' OK button pairs "pbOKBox_G" with "pbOKBox" the same way, and Load sets the "_G" image at
        ' start.
        pbCancel.Image = Business.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_G")
    End Sub

    Private Sub pbCancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter
        pbCancel.Image = Business.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_B")
    End Sub

    Private Sub pbOK_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseLeave
        pbOK.Image = Business.Globals.Translate.GetTranslatedImage("frmPics", "pbOKBox_G")
    End Sub

    Private Sub pbOK_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseEnter
        pbOK.Image = Business.Globals.Translate.GetTranslatedImage("frmPics", "pbOKBox")
    End Sub

    ''' <summary>
    ''' Has no action; entering the group box changes nothing.
    ''' </summary>
    Private Sub GroupBox1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles GroupBox1.Enter

    End Sub

    ''' <summary>
    ''' Has no action; season choices are checked only when OK is clicked.
    ''' </summary>
    Private Sub cboTo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles cboTo.SelectedIndexChanged

    End Sub
End Class
