' Edits the web analytics settings: a web property ID and a domain name. On load, sbFillScreen
' fetches the web configuration table from WebRes and copies the first row's two columns into the
' text boxes. On OK, SaveData writes the trimmed text back into that same row and sends the table
' to Globals.SQLServer.UpdateByDataTable. mdtWebConfig is the state shared between loading and
' saving.
Imports System.Data.SqlClient
Imports BelroVan.Business

Public Class frmWebAnalyticsSetup
    Public m_sMsg_SomeString As String = ""

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Globals.Translate.TranslateForm(Me)

    End Sub

#End Region

    Private m_bLoading As Boolean = False
    Private mdtWebConfig As DataTable

#Region "User generated code"

    ''' <summary>
    ''' DialogResult is set and the form closed only after SaveData succeeds; on an exception the
    ''' message is shown and the form stays open for correction.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Try
            SaveData()
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmdOK_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.MouseEnter
        cmdOK.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbOK_Blue")
    End Sub

    Private Sub cmdOK_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.MouseLeave
        cmdOK.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbOK_Grey")
    End Sub

    Private Sub cmdCancel_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.MouseEnter
        cmdCancel.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbCancel_Blue")
    End Sub

    Private Sub cmdCancel_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.MouseLeave
        cmdCancel.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbCancel_Grey")
    End Sub
    Private Sub SaveData()
        Dim oParams(6) As SqlParameter

        Try
            ' With no table or no rows nothing is written, yet OK still closes the form with an OK
            ' result.
            If Not mdtWebConfig Is Nothing AndAlso mdtWebConfig.Rows.Count > 0 Then

                mdtWebConfig.Rows(0)("GAWebPropertyID") = Trim(txtGAWebPropertyID.Text)
                mdtWebConfig.Rows(0)("GADomainName") = Trim(txtGADomainName.Text)

                Globals.SQLServer.UpdateByDataTable(mdtWebConfig, "")

            End If

        Catch ex As Exception
            ' Rethrown so cmdOK_Click reports the error and keeps the form open.
            Throw
        End Try
    End Sub

    Private Sub sbFillScreen()

        mdtWebConfig = WebRes.GetWebConfig

        ' Adds a blank row when the table is empty, so Rows(0) exists for both display and
        ' SaveData.
        If mdtWebConfig.Rows.Count = 0 Then
            mdtWebConfig.Rows.Add(mdtWebConfig.NewRow)
        End If

        Try
            ' DBNull columns, such as those in a freshly added row, are skipped because CType
            ' cannot convert DBNull to String.
            If Not IsDBNull(mdtWebConfig.Rows(0)("GAWebPropertyID")) Then
                txtGAWebPropertyID.Text = CType(mdtWebConfig.Rows(0)("GAWebPropertyID"), String)
            End If

            If Not IsDBNull(mdtWebConfig.Rows(0)("GADomainName")) Then
                txtGADomainName.Text = CType(mdtWebConfig.Rows(0)("GADomainName"), String)
            End If

        Catch
        End Try

    End Sub

    Private Sub frmWebAnalyticsSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The flag stays True only while sbFillScreen populates the controls.
            m_bLoading = True

            sbFillScreen()

            m_bLoading = False
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

#End Region

End Class
