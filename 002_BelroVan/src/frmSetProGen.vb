' Declares part of a Windows Forms dialog class: replaceable message texts, designer-created group
' boxes, labels and text boxes, and private state made of two data tables, country and state
' lists, and change and loading flags. The constructor builds the controls, and Dispose releases
' the designer container before the base form.
Imports CrystalDecisions.Shared
Imports ElectronicLocks.Components
Imports System.Data.OleDb
Imports System.Web
Imports BelroVan.Components.Data
Imports BelroVan.Components.LockHardware
Imports BelroVan.Shared


Partial Public Class frmSetProGen

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These are public, writable fields rather than constants, so any code holding the form can
    ''' replace the text.
    ''' </summary>
    Public m_sMsg_22_Can_not_retrieve_data As String = "Can not retrieve data."
    Public m_sMsg_55_Product_Key_Name_and_SN_are_invalid_f As String = "Product Key, Name and S/N are invalid for this property"
    Public m_sMsg_18_Can_not_save_data As String = "Can not save data."
    Public m_sMsg_22_Invalid_Email_Address As String = "Invalid Email Address!"
    Public m_sMsg_0xad1c0cc5_close_PropertyInfo_form As String = "close PropertyInfo form"

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses on this class attach to each control's events.
    ''' </summary>
    Public WithEvents _Frame3_1 As System.Windows.Forms.GroupBox
    Public WithEvents _lblLabels_30 As System.Windows.Forms.Label
    Public WithEvents _lblLabels_17 As System.Windows.Forms.Label
    Public WithEvents _lblLabels_16 As System.Windows.Forms.Label
    Public WithEvents _lblLabels_15 As System.Windows.Forms.Label
    Public WithEvents _lblLabels_10 As System.Windows.Forms.Label
    Public WithEvents _lblLabels_9 As System.Windows.Forms.Label
    Public WithEvents _lblLabels_6 As System.Windows.Forms.Label
    Public WithEvents _lblLabels_8 As System.Windows.Forms.Label
    Public WithEvents _lblLabels_2 As System.Windows.Forms.Label
    Public WithEvents _lblLabels_3 As System.Windows.Forms.Label
    Public WithEvents _lblLabels_4 As System.Windows.Forms.Label
    Public WithEvents _lblLabels_5 As System.Windows.Forms.Label
    Public WithEvents _lblLabels_7 As System.Windows.Forms.Label
    Public WithEvents _lblLabels_11 As System.Windows.Forms.Label
    Public WithEvents _Frame3_0 As System.Windows.Forms.GroupBox
    Public WithEvents TxtPropertyName As System.Windows.Forms.TextBox
    Public WithEvents txtAddr1 As System.Windows.Forms.TextBox
    Public WithEvents txtAddr2 As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Both tables exist from construction, so reads before any fill see an empty table, not
    ''' Nothing.
    ''' </summary>
    Private mdtPropertyInfo As DataTable = New DataTable
    Private mdtSystemParam As DataTable = New DataTable

    ''' <summary>
    ''' The ArrayList fields stay Nothing until assigned.
    ''' </summary>
    Private marrCountry As ArrayList
    Private marrCountry2 As ArrayList
    Private marrCountry3 As ArrayList

    Private marrState As ArrayList
    Private marrState2 As ArrayList
    Private marrState3 As ArrayList

    ''' <summary>
    ''' All Boolean fields start as False.
    ''' </summary>
    Private m_bLoading As Boolean

    Private m_bProdKeyChanged As Boolean
    Private m_bHotelNameChanged As Boolean

    Private mstrOldSerialNum As String

    Private tDataThread As System.Threading.Thread
    Private m_bErrorHandled As Boolean
    Private m_bBWTWEnabled As Boolean

    ''' <summary>
    ''' InitializeComponent must run first so the controls exist before any other code touches them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            ' The designer container may be Nothing when no components were added, hence the
            ' check.
            If components IsNot Nothing Then
                components.Dispose()
            End If
        End If
        ' The base form is disposed on both paths, whatever the value of disposing.
        MyBase.Dispose(disposing)
    End Sub
End Class
