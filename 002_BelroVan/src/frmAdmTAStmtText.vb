' Edits the travel agent statement text stored for one language. The caller sets the form's Tag to
' a language ID, which CInt(Me.Tag) uses both to query the 'CLTAStatement' row and to fill a new
' one. OK adds or updates that row and saves only the changed rows; afterwards ReportText holds
' the trimmed text, and after Cancel it holds an empty string. The image buttons swap between two
' translated pictures as the mouse enters and leaves.
#Region " Classes "

Imports System
Imports BelroVan.Shared.Contracts
Imports BelroVan.Shared.Services
Imports BelroVan.Controls
Imports BelroVan.Business
Imports BelroVan.Business.Globals
Imports BelroVan.Business.Reports
Imports BelroVan.Business.Utility
Imports BelroVan.Data
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data
Imports System.Data.SqlClient

#End Region

Public Class frmAdmTAStmtText
    Inherits System.Windows.Forms.Form

    Public m_sMsg_No_text_found_in_DataBase As String = "No text found in DataBase"
    Public m_sMsg_Travel_Agent_Statement As String = "Travel Agent Statement"

    ''' <summary>
    ''' m_dtText keeps the loaded query result, and pbOK_Click decides from its row count whether to
    ''' insert a row or update row 0.
    ''' </summary>
    Private m_sText As String
    Private m_dtText As New DataTable

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Public Property ReportText() As String
        Get
            Return m_sText
        End Get
        Set(ByVal Value As String)
            m_sText = Value
        End Set
    End Property

    Private Sub frmSetOwnLoo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'support the translation option
        Globals.Translate.TranslateForm(CType(Me, Form))

        pbOK.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbOk_G")
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbCancel_G")

        'Load Text
        m_dtText = FormText("WHERE Form = 'CLTAStatement' AND LanguageID=" & CInt(Me.Tag))
        ' When no row is found, the text box keeps its designer text and a message is shown; OK
        ' will then add a new row.
        If Not m_dtText Is Nothing AndAlso m_dtText.Rows.Count > 0 Then
            txtMessage.Text = m_dtText.Rows(0).Item("Text")
            ' Puts the caret at index 1 with an empty selection.
            txtMessage.Select(1, 0)
        Else
            MsgBox(m_sMsg_No_text_found_in_DataBase)
        End If
    End Sub

    Private Sub pbOK_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseEnter
        pbOK.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbOk_B")
    End Sub

    Private Sub pbOK_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseLeave
        pbOK.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbOk_G")
    End Sub

    Private Sub pbCancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbCancel_B")
    End Sub

    Private Sub pbCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbCancel_G")
    End Sub

    Private Sub pbOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.Click
        Dim dtrText As DataRow

        ' ReportText receives the trimmed text, but the stored row receives the box content
        ' untrimmed.
        m_sText = txtMessage.Text.Trim
        If m_dtText.Rows.Count = 0 Then         'Need to add a row
            ' The new row carries the language from Tag, the fixed form key and the default
            ' description, so the next load's WHERE clause finds it.
            dtrText = m_dtText.NewRow
            dtrText.Item("LanguageID") = CInt(Me.Tag)
            dtrText.Item("Form") = "CLTAStatement"
            dtrText.Item("Description") = m_sMsg_Travel_Agent_Statement
            dtrText.Item("Text") = txtMessage.Text
            m_dtText.Rows.Add(dtrText)
        Else                                    'Update
            m_dtText.Rows(0).Item("Text") = txtMessage.Text
        End If
        ' Only added or modified rows are sent. AcceptChanges then marks them unchanged, so a
        ' later OK does not send them again.
        If Not m_dtText.GetChanges Is Nothing Then
            Tables.Update(m_dtText.GetChanges)
            m_dtText.AcceptChanges()
        End If

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Clears ReportText so a caller that reads it after Cancel gets an empty string.
    ''' </summary>
    Private Sub pbCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        m_sText = String.Empty
        Me.Close()
    End Sub

    Private Sub txtMessage_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMessage.KeyUp

    End Sub
End Class
