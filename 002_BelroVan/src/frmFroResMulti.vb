' Declares the controls and state fields of a Windows Forms form. Every control is a Friend
' WithEvents field, so any code in the same assembly can reach it. Methods in this class can
' handle the controls' events with Handles clauses. The fields below the controls hold the form's
' flags, mode, lookup lists and data tables between calls.
Imports System.Data.SqlClient

Imports BelroVan.Controls
Imports BelroVan.Business.Modules.Base
Imports BelroVan.Business.Modules.Base.Interfaces
Imports BelroVan.Business.Modules.Glides
Imports BelroVan.Business.Modules.MultipleReservations.Tasks

Partial Public Class frmFroResMulti
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds components that the form owns; it stays Nothing until code assigns a container.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents ties Handles clauses to the field itself, so assigning a different control to a
    ''' field moves those handlers onto the new control.
    ''' </summary>
    Friend WithEvents grpTax As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblRev1 As System.Windows.Forms.Label
    Friend WithEvents grpGrid As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' The tax checkboxes come in five Yes/No pairs numbered 1 to 5. They are separate CheckBox
    ''' controls, so no declaration here stops both boxes of a pair from being checked at once.
    ''' </summary>
    Friend WithEvents chkTax5No As System.Windows.Forms.CheckBox
    Friend WithEvents chkTax5Yes As System.Windows.Forms.CheckBox
    Friend WithEvents chkTax4No As System.Windows.Forms.CheckBox
    Friend WithEvents chkTax4Yes As System.Windows.Forms.CheckBox
    Friend WithEvents chkTax3No As System.Windows.Forms.CheckBox
    Friend WithEvents chkTax3Yes As System.Windows.Forms.CheckBox
    Friend WithEvents chkTax2No As System.Windows.Forms.CheckBox
    Friend WithEvents chkTax2Yes As System.Windows.Forms.CheckBox
    Friend WithEvents chkTax1No As System.Windows.Forms.CheckBox
    Friend WithEvents chkTax1Yes As System.Windows.Forms.CheckBox
    Friend WithEvents grpDBGrid As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' This grid uses the third-party C1FlexGrid control rather than a standard Windows Forms grid.
    ''' </summary>
    Friend WithEvents grdRate As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents btnNewReq As System.Windows.Forms.Button
    Friend WithEvents txtRequest As System.Windows.Forms.TextBox
    Friend WithEvents lblRequestDate As System.Windows.Forms.Label
    Friend WithEvents lblRev5 As System.Windows.Forms.Label
    Friend WithEvents lblRev4 As System.Windows.Forms.Label
    Friend WithEvents lblRev3 As System.Windows.Forms.Label
    Friend WithEvents lblRev2 As System.Windows.Forms.Label
    ''' <summary>
    ''' The request date is picked from a ComboBox, so it reaches code as text or a list item rather
    ''' than as a DateTime value.
    ''' </summary>
    Friend WithEvents cboRequestDate As System.Windows.Forms.ComboBox
    Friend WithEvents grpTA As System.Windows.Forms.GroupBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents txtFedID As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Each Y/N RadioButton pair excludes its other half only if both sit in the same container,
    ''' because WinForms groups radio buttons by their parent control.
    ''' </summary>
    Friend WithEvents optIncentiveN As System.Windows.Forms.RadioButton
    Friend WithEvents optIncentiveY As System.Windows.Forms.RadioButton
    Friend WithEvents txtComm As System.Windows.Forms.TextBox
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents cboTASource As System.Windows.Forms.ComboBox
    Friend WithEvents cboTAType As System.Windows.Forms.ComboBox
    Friend WithEvents opt1099N As System.Windows.Forms.RadioButton
    Friend WithEvents opt1099Y As System.Windows.Forms.RadioButton
    Friend WithEvents grpProfile As System.Windows.Forms.GroupBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents cboMarket As System.Windows.Forms.ComboBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents cboReferal As System.Windows.Forms.ComboBox
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents grpCompanyInfo As System.Windows.Forms.GroupBox
    Friend WithEvents cboCountry As System.Windows.Forms.ComboBox
    Friend WithEvents txtZip As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtCity As System.Windows.Forms.TextBox
    Friend WithEvents txtAdd2 As System.Windows.Forms.TextBox
    Friend WithEvents txtAdd1 As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblCompany As System.Windows.Forms.Label
    Friend WithEvents lblCode As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtContactFName As System.Windows.Forms.TextBox
    Friend WithEvents txtContactLName As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtAreaCode As System.Windows.Forms.TextBox
    Friend WithEvents txtTelephone As System.Windows.Forms.TextBox
    Friend WithEvents txtFCountryCode As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtCountryCode As System.Windows.Forms.TextBox
    Friend WithEvents txtTelExt As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtFax As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtFAreaCode As System.Windows.Forms.TextBox
    Friend WithEvents txtFaxExt As System.Windows.Forms.TextBox
    Friend WithEvents cboIATA As System.Windows.Forms.ComboBox

    ''' <summary>
    ''' These two flags are Public and start False, so code outside the form can read or reset them
    ''' before or after the form is shown.
    ''' </summary>
    Public blnSourceSaved As Boolean
    Public blnTASaved As Boolean
    Private bolRBValue As Boolean
    ''' <summary>
    ''' These Public strings start as Nothing, not an empty string, so any caller reading them
    ''' before they are assigned must allow for Nothing.
    ''' </summary>
    Public mstrCRSRateCode As String
    Public mstrDiscount As String
    Public mstrDiscountEndDate As String
    Public mstrLRAIndicator As String
    Public mstrRateCap1 As String
    Public mstrRateCap2 As String
    Public mstrSearchResults As String
    ''' <summary>
    ''' The mode is typed as the FormMode type nested in this class.
    ''' </summary>
    Private miMode As frmFroResMulti.FormMode
    ''' <summary>
    ''' Integer fields such as this one start at 0 until code assigns them.
    ''' </summary>
    Private miTaxStatus As Integer
    Private miGroupAllocationID As Integer
    ''' <summary>
    ''' Each DataTable and DataSet field stays Nothing until code creates or fills it, so any access
    ''' before then throws a NullReferenceException.
    ''' </summary>
    Private mdt As System.Data.DataTable
    ''' <summary>
    ''' These ArrayLists are untyped, so each item comes back as Object and must be cast when read;
    ''' a wrong cast fails only at run time.
    ''' </summary>
    Private arrCountry As System.Collections.ArrayList
    Private arrTravel As System.Collections.ArrayList
    Private arrTASource As System.Collections.ArrayList
    Private arrTAType As System.Collections.ArrayList
    Private mintCLID As Integer
    Private mintSourceCodeID As Integer
    Private mstrSQL As String
    Private msGuestName As String
    Private mdtResHistory As System.Data.DataTable
    ''' <summary>
    ''' These two tax status integers are kept apart from miTaxStatus, and each one starts at 0.
    ''' </summary>
    Private miTaxStatus6 As Integer
    Private miTaxStatus7 As Integer
    Private m_dsGuestInfo As System.Data.DataSet
    ''' <summary>
    ''' This ID starts at 0 until code assigns it, so 0 is the value seen before anything is
    ''' selected.
    ''' </summary>
    Private m_iSelectedRSFID As Integer
    ''' <summary>
    ''' These two lists hold the exempt codes as untyped ArrayList items, separate from the single
    ''' integer codes declared below.
    ''' </summary>
    Private marrSalesTaxExemptCodes As System.Collections.ArrayList
    Private marrRevTaxExemptCodes As System.Collections.ArrayList
    ''' <summary>
    ''' These exemption codes start at 0 until code assigns them.
    ''' </summary>
    Private mSalesTaxExemptCode As Integer
    Private mRevTaxExemptCode As Integer
    ''' <summary>
    ''' The exemption reason starts as Nothing, so code that builds text from it must handle
    ''' Nothing.
    ''' </summary>
    Private m_sExemptTaxReason As String
End Class
