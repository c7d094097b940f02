' Defines a Windows form for travel agent accounts, holding its prompt and error texts, its
' controls and its working state. The message texts are public fields that start with English
' defaults. Agency data sits in three data tables and several lists, alongside flags for loading
' and the remembered combo-box picks. The constructor builds the controls, and Dispose releases
' the component container before handing off to the base form.
Option Explicit On

Partial Public Class frmAccTra_Home
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each message is a public, writable field, so any code holding the form can replace its text
    ''' before it is shown.
    ''' </summary>
    Public m_sMsg_Look_up_IATA_Num As String = "Look up IATA#"
    Public m_sMsg_Cannot_delete_this_Travel_Agent As String = "Cannot delete this Travel Agent."
    Public m_sMsg_Do_you_wish_to_delete_this_Travel_Agent_Account As String = "Do you wish to delete this Travel Agent Account?"
    Public m_sMsg_Please_enter_valid_IATA_Number As String = "Please enter valid IATA Number"
    Public m_sMsg_Please_enter_Agency_Name As String = "Please enter Agency Name"
    Public m_sMsg_Please_enter_Address As String = "Please enter Address"
    Public m_sMsg_Please_enter_valid_Telephone_number As String = "Please enter valid Telephone number"
    Public m_sMsg_Please_enter_commission_value As String = "Please enter commission value"
    Public m_sMsg_Please_select_Country As String = "Please select Country"
    Public m_sMsg_Please_select_Travel_Agent_Type As String = "Please select Travel Agent Type"
    Public m_sMsg_Cannot_Add_New_Duplicate_IATA_Number As String = "Cannot Add New. Duplicate IATA Number."

    ''' <summary>
    ''' Stays Nothing unless components are added to it; Dispose checks for that.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label

    ''' <summary>
    ''' The three tables are created with the form, so they are never Nothing, while the lists below
    ''' start as Nothing until assigned.
    ''' </summary>
    Private mdtTA As DataTable = New DataTable
    Private mdtRev As DataTable = New DataTable
    Private mdtAcctPd As DataTable = New DataTable
    Private arrIATA As ArrayList
    Private arrSource As ArrayList
    Private arrAgency As ArrayList
    Private arrTAType As ArrayList
    Private arrCountry As ArrayList
    Private arrStates As ArrayList
    Private arrLanguage As ArrayList
    ''' <summary>
    ''' Both period IDs start at 1 rather than 0.
    ''' </summary>
    Private miAcctPeriodID As Integer = 1
    Private miCurAcctPdID As Integer = 1
    ''' <summary>
    ''' Starts False, since Boolean fields default to False.
    ''' </summary>
    Private m_bLoading As Boolean
    Private m_iCurrIATAComboSelect As Integer
    Private m_iCurrAgencyComboSelect As Integer
    Private m_sCurrIATAComboText As String
    Private m_sCurrAgencyComboText As String
    Private m_dRegularCommission As Decimal
    Private m_dInHouseCommission As Decimal
    Private arrPhoneType1 As ArrayList
    Private arrPhoneType2 As ArrayList
    Private m_Mode As eMode

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' With disposing False, the call comes from finalization, where other managed objects must
        ' not be touched, so only an explicit Dispose releases the components.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs on both paths so the base form always frees its own resources.
        MyBase.Dispose(disposing)
    End Sub
End Class
