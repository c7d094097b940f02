#Region "Imports"
Imports BelroVan.Business

#End Region 'Imports 
Public Class frmRevDetailPOOR
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Public m_sMsg_SomeString As String = ""

#End Region

#Region "Members"

    ''' <summary>
    ''' Callers set this before showing the form; if left at its default, the load uses the
    ''' accounting date.
    ''' </summary>
    Public mdatDayOf As System.DateTime
    Private mdt As System.Data.DataTable
    Private mintNumRooms As Integer = 0

#End Region 'Members

#Region "Form Events"


    Private Sub pbCancel_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave
        '1 redo image when leaving control area
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_G")
    End Sub

    Private Sub pbCancel_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter
        'change image when "entering" control
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_B")
    End Sub

    Private Sub pbOK_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.MouseLeave
        '1 redo image when leaving control area
        pbOK.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbOKBox_G")
    End Sub

    Private Sub pbOK_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.MouseEnter
        'change image when "entering" control
        pbOK.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbOKBox")
    End Sub

    Private Sub frmRevDetailPOOR_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        Globals.Translate.TranslateForm(Me)

        ' A DateTime compared with Nothing matches its default value, so this catches an unset
        ' date.
        If Me.mdatDayOf = Nothing Then
            Me.mdatDayOf = Utility.AccountingTimeStamp().Date
        End If

        Label2.Text = Format(Me.mdatDayOf, Globals.VM_Date.VM_DateInfo.dtShortFormat)

        '2 load data for current date selected
        mdt = RevMan.GetProjectedOccupancyOverride(Me.mdatDayOf)
        If mdt IsNot Nothing AndAlso mdt.Rows.Count > 0 Then
            If Not IsDBNull(mdt.Rows(0)("OCCLevels")) Then
                ' The stored level is the combo index: 1 LOW, 2 MED, 3 HI, and 0 the blank item.
                cboOccLevels.SelectedIndex = CInt(mdt.Rows(0)("OCCLevels"))
            End If
        End If
    End Sub

    Private Sub pbOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.Click


        Dim drAdd As System.Data.DataRow
        If mdt IsNot Nothing AndAlso mdt.Rows.Count > 0 Then

            ' Index 0 (blank) or -1 (no selection) removes the stored override.
            If cboOccLevels.SelectedIndex > 0 Then
                mdt.Rows(0)("OCCLevels") = cboOccLevels.SelectedIndex
            Else
                ' Delete marks the row rather than dropping it, so the removal is still in mdt
                ' when it is saved.
                mdt.Rows(0).Delete()
            End If
        Else
            ' There is no row for this date yet, so a new one is added with the date and chosen
            ' index when a level is chosen.
            If cboOccLevels.SelectedIndex > 0 Then
                drAdd = mdt.NewRow()
                drAdd("ProjectedDate") = Me.mdatDayOf
                drAdd("OCCLevels") = cboOccLevels.SelectedIndex
                mdt.Rows.Add(drAdd)
            End If
        End If
        Globals.SQLServer.UpdateByDataTable(mdt, "")

        Me.DialogResult = DialogResult.OK
        Me.Close()

    End Sub

    Private Sub pbCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.Click
        '1 abort edits
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub txtProjOcc_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtProjOcc.KeyPress

        ' Enter in this box acts as OK, and Handled keeps the key from the text box.
        If e.KeyChar = ChrW(13) Then
            'same as clicking save
            pbOK_Click(sender, e)
            e.Handled = True
        End If

    End Sub

#End Region   'Form Events 

End Class
