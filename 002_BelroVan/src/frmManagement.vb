' Part of the management form class. Its public Show methods each pass one Management value to
' ScreenSettings, so callers open a setup screen without handling the form's panels themselves.
' The form also holds message strings that other code can replace, child forms declared WithEvents
' so their events can be handled here, and a LastOption value that it stores and returns
' unchanged. Dispose releases the designer component container before the base form cleans up.
Imports System
Imports System.Data.OleDb
Imports VB = Microsoft.VisualBasic
Imports System.Web.Mail
Imports Microsoft.Win32
Imports C1.Win.C1FlexGrid
Imports BelroVan.Services
Imports BelroVan.Contracts
Imports BelroVan.PhotoExchange
Imports BelroVan.SignaturePad

Partial Public Class frmManagement : Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The Show methods differ only in the Management value they pass, so another setup screen
    ''' would follow the same one-line pattern.
    ''' </summary>
    Public Sub ShowDiscountCodeSetup()
        ScreenSettings(Management.RateDiscountSetup)
    End Sub

    Public Sub ShowTouristTaxSetup()
        ScreenSettings(Management.PropertyTouristTaxes)
    End Sub

    Public Sub ShowPropertyElectronicInvoice()
        ScreenSettings(Management.PropertyElectronicInvoice)
    End Sub

    Public Sub ShowSpesometro()
        ScreenSettings(Management.Spesometro)
    End Sub

    ''' <summary>
    ''' These are public, non-constant fields, so any caller can replace the default English text at
    ''' run time.
    ''' </summary>
    Public m_sMsg_Two_Way_Checks As String = "Two Way Checks"
    Public m_sMsg_Error_Loading_Status As String = "Error loading Forecast Hotel Status"
    Public m_sMsg_Error As String = "ERROR"
    Public m_sMsg_Access_Denied As String = "Access Denied"
    Public m_sMsg_Remote_Utility_Not_Found As String = "The remote connection utility was not found."

    Private WithEvents frmNewMDI As Form = New Form
    Private WithEvents frmBackground As New frmBackground
    Private WithEvents NewSetAccSet As New frmSetAccSet
    ''' <summary>
    ''' Unlike NewSetAccSet, these two start as Nothing, so code must assign them before using their
    ''' members.
    ''' </summary>
    Private WithEvents NewSetAccAcc As frmSetAccAcc
    Private WithEvents NewSetAccGla As frmSetAccGLA
    Private WithEvents frmInfo As New frmInfo

    Private m_bSeasonErrorExists As Boolean
    Private FirstLoad As Boolean = False
    Friend WithEvents pbOnCall As System.Windows.Forms.PictureBox
    Friend WithEvents lblGuestRequestsPending As System.Windows.Forms.Label
    Friend WithEvents subClose As System.Windows.Forms.Panel
    Friend WithEvents btnSubClose As System.Windows.Forms.Button


    Private miLastOption As Integer
    ''' <summary>
    ''' LastOption does no validation. It keeps whatever integer is assigned.
    ''' </summary>
    Public Property LastOption() As Integer
        Get
            Return miLastOption
        End Get
        Set(ByVal value As Integer)
            miLastOption = value
        End Set
    End Property


    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only when disposing is True. The Nothing check covers a
        ' form whose container was never created.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents fraSetupProperty As System.Windows.Forms.Panel
    Friend WithEvents fraSetupAccounting As System.Windows.Forms.Panel
    Friend WithEvents fraSetupRoom As System.Windows.Forms.Panel
    Friend WithEvents fraSetupOwner As System.Windows.Forms.Panel
    Friend WithEvents fraSetupInterface As System.Windows.Forms.Panel
    Friend WithEvents fraSetupRate As System.Windows.Forms.Panel
    Friend WithEvents PanelSub As System.Windows.Forms.Panel
    Friend WithEvents pbRoomSetup As System.Windows.Forms.PictureBox
    Friend WithEvents pbRoomQualifiers As System.Windows.Forms.PictureBox

End Class
