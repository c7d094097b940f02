' Shows a checklist of room qualifier types loaded through Business.Reservation and returns the
' user's choice as a comma-separated list of qualifier type IDs. The caller passes the current
' selection and its count to the mode-0 constructor, which fills the list and pre-checks matching
' IDs. The OK handler rebuilds msQualifiers and miQualifierCount from the checked rows, and the
' caller reads them back from these public fields. Option Compare Text makes the string equality
' tests below case-insensitive.
Option Compare Text
Option Strict On
Option Explicit On 

Imports System
Imports System.Data
Imports System.Collections.Generic
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Linq
Imports BelroVan.Business.Globals
Imports BelroVan.Controls
Imports BelroVan.Shared.Contracts

Public Class frmFroResResRooQua

    Public m_sMsg_QUALIFIERS As String = "QUALIFIERS"
    Public m_sMsg_ID As String = "ID"
    Public m_sMsg_0x10e69256_ROOM_QUALIFIER As String = "ROOM QUALIFIER"
#Region " DECLARATIONS "

    Private miMode As Integer
    Private miRoomID As Integer
    Private miRow As Integer = 0
    Private mPhotoPath As String
    Private mdsRoomQualifierType As New DataSet
    Private mdRoomPhoto As DataTable = Business.Management.GetRoomPhoto

    ''' <summary>
    ''' Serves as both input, for pre-checking, and output, rebuilt on OK, together with
    ''' miQualifierCount.
    ''' </summary>
    Public msQualifiers As String = ""
    Public miQualifierCount As Integer = 0

#End Region

#Region " METHODS "

    Public Sub New()
        MyBase.New()

        '-------------------------------------------------------------------------------------------------------
        'This call is required by the Windows Form Designer.
        '-------------------------------------------------------------------------------------------------------
        InitializeComponent()

    End Sub

#End Region

    ''' <summary>
    ''' Only mode 0 sets the title, stores the incoming selection and fills the list; any other mode
    ''' leaves the list empty.
    ''' </summary>
    Public Sub New(ByVal Mode As Integer, Optional sQualifiers As String = "", Optional iQuaCount As Integer = 0)
        MyBase.New()
        '-------------------------------------------------------------------------------------
        'This call is required by the Windows Form Designer.
        '-------------------------------------------------------------------------------------
        InitializeComponent()

        miMode = Mode
        Select Case miMode
            Case 0   'Create Qualifier
                Text = "ROOM QUALIFIER"
                miQualifierCount = iQuaCount
                msQualifiers = sQualifiers
                SetupQualifiers()
        End Select

    End Sub

    Private Sub SetupQualifiers()
        mdsRoomQualifierType = Business.Reservation.GetRoomQualifierType()                      'Fill mdsRoomQualifierType with data
        Dim dtbCurrent As DataTable = mdsRoomQualifierType.Tables("RoomQualifierType")
        Dim intRowCount As Integer
        ' Each item's text is the Description, and sub-item 1 holds the QualifierTypeID in a
        ' zero-width column. The pre-check and the OK handler both work from that hidden ID.
        LstQualifiers.Columns.Add(m_sMsg_QUALIFIERS, 148, HorizontalAlignment.Left)
        LstQualifiers.Columns.Add(m_sMsg_ID, 0, HorizontalAlignment.Left)           'need ID multi column

        'Fill LstQualifiers
        For intRowCount = 0 To dtbCurrent.Rows.Count - 1
            LstQualifiers.Items.Add(CStr(dtbCurrent.Rows(intRowCount)("Description"))).SubItems.Add(CStr(dtbCurrent.Rows(intRowCount)("QualifierTypeID")))
        Next

        LstQualifiers.Columns(1).Width = 0

        Dim qua() As String
        Dim quaCnt As Integer
        Dim quaitm As Integer

        ' Only the first miQualifierCount entries of the split string are used. Each entry checks
        ' the first item whose hidden ID matches it, and an entry with no match is ignored. For
        ' example, "4,9" with a count of 2 checks the rows whose IDs are 4 and 9.
        If miQualifierCount > 0 Then
            qua = Split(msQualifiers, ",")
            For quaCnt = 0 To miQualifierCount - 1
                For quaitm = 0 To LstQualifiers.Items.Count - 1
                    If qua(quaCnt) = LstQualifiers.Items(quaitm).SubItems(1).Text Then
                        LstQualifiers.Items(quaitm).Checked = True
                        Exit For
                    End If
                Next quaitm
            Next quaCnt
        End If

    End Sub

    Private Sub btnOK_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOk.MouseEnter
        cmdOk.Image = Translate.GetTranslatedImage("frmPics", "pbOKBox")
    End Sub

    Private Sub btnOK_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOk.MouseLeave
        cmdOk.Image = Translate.GetTranslatedImage("frmPics", "pbOKBox_G")
    End Sub

    Private Sub btnCancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.MouseEnter
        cmdCancel.Image = Translate.GetTranslatedImage("frmPics", "pbCancelBox")
    End Sub

    Private Sub btnCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.MouseLeave
        cmdCancel.Image = Translate.GetTranslatedImage("frmPics", "pbCancelBox_G")
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub cmdOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOk.Click

        ' Resets both results so they reflect only the current checks; with nothing checked, the
        ' caller gets an empty string and a count of 0.
        msQualifiers = ""
        miQualifierCount = 0

        Dim intRowCount As Integer
        For intRowCount = 0 To LstQualifiers.Items.Count - 1
            If LstQualifiers.Items(intRowCount).Checked Then
                msQualifiers = msQualifiers & LstQualifiers.Items(intRowCount).SubItems(1).Text & ","
                miQualifierCount += 1
            End If
        Next

        ' Strips the trailing comma left by the loop: checked IDs 3 and 7 build "3,7,", which
        ' becomes "3,7" with a count of 2.
        If msQualifiers.Length > 1 Then
            msQualifiers = msQualifiers.Remove(msQualifiers.Length - 1, 1)
        End If

    End Sub

    Private Sub frmFroResResRooQua_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Translate.TranslateForm(Me)
        ' Runs after translation, so the title is replaced with the message field only if
        ' TranslateForm left the default text in place.
        If Me.Text = "ROOM QUALIFIER" Then
            Me.Text = m_sMsg_0x10e69256_ROOM_QUALIFIER
        End If
    End Sub
End Class
