' Copies one package from its source season into a destination season the user picks in a modal
' dialog. The caller must set SourcePackageID and SourceSeasonID before showing the form, because
' Load reads the source season when it builds the season list and OK reads both values. Load
' translates the form, sets the OK button image and fills cboTo. OK checks the choice, passes the
' IDs to CopyPackage and reports the result through DialogResult. The mouse enter and leave
' handlers swap images to give the picture buttons a hover state.
Option Compare Text
Imports System.Windows.Forms
Imports BelroVan.Business
Imports BelroVan.Business.Management

Public Class frmSetRatCopyPk

    ''' <summary>
    ''' If this is not positive, OK with a valid season neither copies nor closes the dialog, and no
    ''' message is shown.
    ''' </summary>
    Private m_SourcePackageID As Integer
    Private m_SourceSeasonID As Integer
    Private marrSeasons As ArrayList

    Public m_sMsg_18_Package_Copy_Error As String = "Package Copy Error"
    Public m_sMsg_39_Please_select_valid_destination_season As String = "Please select valid destination season!"


    Public Property SourcePackageID() As Integer
        Get
            SourcePackageID = m_SourcePackageID
        End Get

        Set(ByVal Value As Integer)
            m_SourcePackageID = Value
        End Set
    End Property

    Public Property SourceSeasonID() As Integer
        Get
            SourceSeasonID = m_SourceSeasonID
        End Get

        Set(ByVal Value As Integer)
            m_SourceSeasonID = Value
        End Set
    End Property

    Private Sub frmSetRatCopyPk_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Translate.TranslateForm(Me)

        pbOK.Image = Translate.GetTranslatedImage("frmPics", "pbOKBox_G")

        SetupComboBoxes()

    End Sub

    ''' <summary>
    ''' Lists only seasons whose EndDate is on or after the accounting date, leaves out the source
    ''' season, and sorts by StartDate. For example, with SourceSeasonID 7 the filter ends in "AND
    ''' SeasonID &lt;&gt; 7", so a later change to SourceSeasonID has no effect on the list.
    ''' </summary>
    Private Sub SetupComboBoxes()
        'Setup Combobox
        marrSeasons = Utility.BuildComboArray("vw_VM_Seasons", "ComboDesc", _
                      "SeasonID", "", "", _
                      "EndDate >= '" & VM_Date.ToSql(Utility.AccountingTimeStamp().ToShortDateString) & "'" & _
                      " AND SeasonID <> " & m_SourceSeasonID, "StartDate", True)

        cboTo.DataSource = marrSeasons
        cboTo.DisplayMember = "Description"
        cboTo.ValueMember = "ID"

        AddHandler cboTo.KeyDown, AddressOf Utility.ComboKeyDown

    End Sub

    Private Sub pbCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub pbCancel_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave
        pbCancel.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_G")
    End Sub

    Private Sub pbCancel_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter
        pbCancel.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_B")
    End Sub

    Private Sub pbOK_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.MouseLeave
        pbOK.Image = Translate.GetTranslatedImage("frmPics", "pbOKBox_G")
    End Sub

    Private Sub pbOK_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.MouseEnter
        pbOK.Image = Translate.GetTranslatedImage("frmPics", "pbOKBox")
    End Sub

    Private Sub pbOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.Click

        ' The SelectedValue comparisons are late-bound because SelectedValue is an Object. The
        ' check against the source season repeats the exclusion already in the list's filter.
        If cboTo.SelectedValue > 0 AndAlso (cboTo.SelectedValue <> m_SourceSeasonID) Then
            If m_SourcePackageID > 0 Then

                Try
                    CopyPackage(m_SourcePackageID, m_SourceSeasonID, cboTo.SelectedValue)
                    Me.DialogResult = DialogResult.OK
                Catch e1 As Exception
                    MsgBox(e1.Message, , m_sMsg_18_Package_Copy_Error)
                    Me.DialogResult = DialogResult.Cancel
                End Try
                ' The dialog closes after both a successful and a failed copy.
                Me.Close()
            End If
        Else
            MsgBox(m_sMsg_39_Please_select_valid_destination_season)
        End If

    End Sub
End Class
