' Shows a read-only grid of the qualifiers for one room, looked up by the shared room ID when it
' is positive and otherwise by the shared room number. Load fills mdtQualifiers first, then
' SetupgrdQual binds and styles the grid from it. The OK picture button swaps images on hover and
' closes the dialog with an OK result.
Imports C1.Win.C1TrueDBGrid

Imports BelroVan.Business.Utility

Public Class frmLU_Qualifiers
    Inherits System.Windows.Forms.Form
    Dim mdtQualifiers As DataTable
    Private m_iQualCount As Integer
    ''' <summary>
    ''' Shared, so one value serves every instance and stays from an earlier use until reassigned.
    ''' </summary>
    Public Shared m_iRoomID As Integer
    Public Shared m_sRoomNumber As String
    Public m_sMsg_Cap_Qualifier As String = "Qualifier"
    Public m_sMsg_Cap_Room As String = "ROOM"
    Public m_sMsg_Cap_Qualifiers As String = "QUALIFIERS"

    Private Sub frmLU_Qualifiers_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Business.Globals.Translate.TranslateForm(Me)

        ' A zero or negative ID falls back to the room number, and only that branch sets the group
        ' box caption, e.g. room "101" gives "ROOM 101  -  QUALIFIERS".
        If m_iRoomID > 0 Then
            mdtQualifiers = Business.RoomRack.GetRoomQualifiers(m_iRoomID, "")

        Else
            Me.GroupBox1.Text = m_sMsg_Cap_Room & " " & m_sRoomNumber & "  -  " & m_sMsg_Cap_Qualifiers
            mdtQualifiers = Business.RoomRack.GetRoomQualifiers(m_sRoomNumber, "")

        End If
        Me.pbOK.Image = Business.Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbOk_G")

        ' Must follow the lookup, since it binds mdtQualifiers.
        SetupgrdQual()

    End Sub

    Private Sub SetupgrdQual()
        With grdQual
            .DataSource = mdtQualifiers

            .HeadingStyle.BackColor = Business.Utility.GridHeaderBkgrColor
            .HeadingStyle.ForeColor = Business.Utility.GridHeaderTextColor
            .RecordSelectorStyle.BackColor = Business.Utility.GridIndicatorColColor
            ' Styling assumes the table has at least column 0.
            .Splits(0).DisplayColumns(0).Style.BackColor = Business.Utility.GridFrozenColColor
            .BackColor = Business.Utility.GridBkgrColor
            .Splits(0).DisplayColumns(0).Width = 200
            .Splits(0).DisplayColumns(0).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center

            .Columns(0).Caption = m_sMsg_Cap_Qualifier

        End With

    End Sub

    ''' <summary>
    ''' Cancelling every edit keeps the bound table unchanged.
    ''' </summary>
    Private Sub grdQual_BeforeColEdit(sender As Object, e As BeforeColEditEventArgs) Handles grdQual.BeforeColEdit
        'This grid is read-only
        e.Cancel = True

    End Sub

    Private Sub pbOK_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseEnter
        ' MouseLeave restores the "pbOk_G" image set at load.
        Me.pbOK.Image = Business.Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbOk_B")

    End Sub

    Private Sub pbOK_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseLeave
        Me.pbOK.Image = Business.Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbOk_G")

    End Sub

    Private Sub pbOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

End Class
