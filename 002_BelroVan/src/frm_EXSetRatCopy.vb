' Dialog that copies seasonal rate data from one season to another, and optionally the weekday and
' weekend confirmation and cancellation codes as well. The caller sets the ID properties and
' ExpediaSetup before showing the form. Load fills six bound combo boxes, each with a blank entry
' at index 0, and preselects any preset IDs above zero. OK validates the selections, writes them
' back into the fields and runs the copy routines. After a DialogResult of OK, the caller can read
' the chosen IDs back through the same properties.
Option Compare Text
Public Class frm_EXSetRatCopy

    ''' <summary>
    ''' Must be set before the form loads, because Load uses it both to preselect cboFrom and to
    ''' filter the destination list.
    ''' </summary>
    Private m_SourceSeasonID As Integer
    Private m_DestSeasonID As Integer
    Private marrSeasonSrc As ArrayList
    Private marrSeasonDest As ArrayList
    ''' <summary>
    ''' False while Load is binding and preselecting the combo boxes, and True once it has finished.
    ''' </summary>
    Private m_bLoaded As Boolean
    ''' <summary>
    ''' Chooses the copy path in pbOK_Click: True runs both copy routines, False runs only the yield
    ''' rate copy.
    ''' </summary>
    Private m_bExpediaSetup As Boolean

    Private m_WDConfirmID As Integer
    Private m_WEConfirmID As Integer
    Private m_WDCXLID As Integer
    Private m_WECXLID As Integer

    ''' <summary>
    ''' Weekday and weekend lists are built separately because two combo boxes bound to the same
    ''' list share one binding position, so choosing in one would change the other.
    ''' </summary>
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

    Public Property ExpediaSetup() As Boolean
        Get
            ExpediaSetup = m_bExpediaSetup
        End Get
        Set(ByVal Value As Boolean)
            m_bExpediaSetup = Value
        End Set
    End Property

    Private Sub frm_EXSetRatCopy_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Starts with the same image that pbOK_MouseLeave restores.
        pbOK.Image = frmPic.pbOKBox_G.Image

        m_bLoaded = False

        marrSeasonSrc = Business.Utility.BuildComboArray("Season", _
                                                            "Description", _
                                                            "SeasonID", _
                                                            "StartDate", _
                                                            "", _
                                                            "", _
                                                            "StartDate", _
                                                            True)

        ' The filter is built from the source ID known at load time. With SourceSeasonID = 12 it
        ' reads "SeasonID <> 12", so season 12 cannot be picked as the destination. The list is
        ' not rebuilt if cboFrom changes later.
        marrSeasonDest = Business.Utility.BuildComboArray("Season", _
                                                            "Description", _
                                                            "SeasonID", _
                                                            "StartDate", _
                                                            "", _
                                                             "SeasonID <> " & m_SourceSeasonID, _
                                                            "StartDate", _
                                                            True)

        ' A blank entry with ID 0 at index 0 acts as the "nothing chosen" choice. The
        ' SelectedIndex <= 0 check in pbOK_Click relies on it being first.
        marrSeasonSrc.Insert(0, New BelroVan.Business.ComboArray("", 0))
        marrSeasonDest.Insert(0, New BelroVan.Business.ComboArray("", 0))

        marrWDConfirm = Business.Utility.BuildComboArray("EX_ConfirmationCode", _
                                                    "ConfCodeDesc", _
                                                    "EX_ConfirmationCodeID", _
                                                    "ConfCode", _
                                                    "", _
                                                    "", _
                                                    "ConfCode", _
                                                    True)

        marrWEConfirm = Business.Utility.BuildComboArray("EX_ConfirmationCode", _
                                                    "ConfCodeDesc", _
                                                    "EX_ConfirmationCodeID", _
                                                    "ConfCode", _
                                                    "", _
                                                    "", _
                                                    "ConfCode", _
                                                    True)

        marrWDCXL = Business.Utility.BuildComboArray("EX_CXLCode", _
                                                    "CodeDesc", _
                                                    "EX_CXLCodeID", _
                                                    "CodeDesc", _
                                                    "", _
                                                    "", _
                                                    "CodeDesc", _
                                                    True)
        marrWECXL = Business.Utility.BuildComboArray("EX_CXLCode", _
                                                    "CodeDesc", _
                                                    "EX_CXLCodeID", _
                                                    "CodeDesc", _
                                                    "", _
                                                    "", _
                                                    "CodeDesc", _
                                                    True)

        ' Each code list gets the same blank first entry. Its empty text is what the Trim checks
        ' in pbOK_Click reject.
        marrWDConfirm.Insert(0, New BelroVan.Business.ComboArray("", 0))
        marrWEConfirm.Insert(0, New BelroVan.Business.ComboArray("", 0))
        marrWDCXL.Insert(0, New BelroVan.Business.ComboArray("", 0))
        marrWECXL.Insert(0, New BelroVan.Business.ComboArray("", 0))

        ' DisplayMember and ValueMember name the Description and ID properties of each ComboArray
        ' item.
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

        ' Every combo is reset to the blank entry first. Preset IDs then override it only when
        ' they are above zero, so an unset property of 0 leaves the blank showing.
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

        ' The key handler is attached only to the two season combo boxes, after binding is
        ' complete.
        AddHandler cboFrom.KeyDown, AddressOf BelroVan.Business.Utility.ComboKeyDown
        AddHandler cboTo.KeyDown, AddressOf BelroVan.Business.Utility.ComboKeyDown

        m_bLoaded = True

    End Sub

    Private Sub pbCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.Click

        ' Cancel returns without touching the fields, so the properties keep the values the caller
        ' set.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub pbOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.Click
        ' The wait cursor is set before validation, and the Arrow cursor is restored only on the
        ' successful path at the end.
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ' Rejects a destination box whose displayed text is blank, which includes the placeholder
        ' entry.
        If Trim(cboTo.Text) = "" Then
            MsgBox("Please selected a valid Season.")
            Exit Sub
        End If

        ' Index 0 is the blank placeholder and -1 means no item is selected. Either one in either
        ' season box stops the copy.
        If cboFrom.SelectedIndex <= 0 Or cboTo.SelectedIndex <= 0 Then
            MsgBox("Please selected a valid Season.")
            Exit Sub
        End If

        ' Still needed even though the destination list is filtered. That filter used the
        ' load-time source, so the user can pick a new From season that appears in the To list.
        ' For example, with a preset of 12, choosing 15 in both boxes reaches this check.
        If cboFrom.SelectedValue = cboTo.SelectedValue Then
            MsgBox("Seasons must be different.")
            Exit Sub
        End If

        ' The four code checks test only the displayed text. They are required on both copy paths,
        ' even though the False path of ExpediaSetup does not pass the codes on.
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


        ' Selections are written back into the fields so the caller can read them through the
        ' properties after the dialog closes.
        m_SourceSeasonID = CInt(cboFrom.SelectedValue)
        m_DestSeasonID = CInt(cboTo.SelectedValue)

        m_WDConfirmID = CInt(cboWDConfirm.SelectedValue)
        m_WEConfirmID = CInt(cboWEConfirm.SelectedValue)
        m_WDCXLID = CInt(cboWDCXL.SelectedValue)
        m_WECXLID = CInt(cboWECXL.SelectedValue)

        ' The season copy with the four code IDs runs before the yield seasonal rate copy. Both
        ' calls get the same source and destination pair.
        If m_bExpediaSetup = True Then
            BelroVan.Business.Expedia.CopyEXSeason(m_SourceSeasonID, m_DestSeasonID, m_WDConfirmID, m_WEConfirmID, m_WDCXLID, m_WECXLID)
            BelroVan.Business.Expedia.CopyYieldSeasonalRates(m_SourceSeasonID, m_DestSeasonID)
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Else
            ' Without ExpediaSetup, only the yield seasonal rates are copied, and the four code
            ' IDs are stored but otherwise unused here.
            BelroVan.Business.Expedia.CopyYieldSeasonalRates(m_SourceSeasonID, m_DestSeasonID)
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        End If
        ' Restores the normal cursor before closing the form.
        System.Windows.Forms.Cursor.Current = Cursors.Arrow
        Me.Close()

    End Sub

    Private Sub pbCancel_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave
        ' Hover images are borrowed from picture boxes on frmSAM_pic. MouseEnter shows the _B
        ' image and MouseLeave returns to _G.
        pbCancel.Image = frmSAM_pic.pbCancel_G.Image
    End Sub

    Private Sub pbCancel_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter
        pbCancel.Image = frmSAM_pic.pbCancel_B.Image
    End Sub

    Private Sub pbOK_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.MouseLeave
        ' Same hover swap as the cancel button, using images from frmPic: leaving restores
        ' pbOKBox_G.
        pbOK.Image = frmPic.pbOKBox_G.Image
    End Sub

    Private Sub pbOK_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.MouseEnter
        ' Entering shows pbOKBox, and leaving returns to the pbOKBox_G image that Load also sets.
        pbOK.Image = frmPic.pbOKBox.Image
    End Sub

End Class
