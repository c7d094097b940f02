' Declares the controls and private state of a Windows Forms form class. Every control field is
' Friend WithEvents, so any method with a Handles clause on it is attached automatically when the
' field is assigned. The remaining private fields hold lookup lists, loaded tables, saved values
' and Boolean flags, and start at their language defaults until assigned.
Imports System.Web
Imports C1.Win.C1TrueDBGrid
Imports BelroVan.Shared.Contracts

Partial Public Class frmSetActv
    Inherits System.Windows.Forms.Form


#Region " MSGBOX STRINGS "

#End Region

    ''' <summary>
    ''' Reference field that stays Nothing until assigned, so any code that reads it must allow for
    ''' Nothing.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' With WithEvents, reassigning a control field detaches its Handles-bound handlers from the
    ''' old object and attaches them to the new one.
    ''' </summary>
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox11 As System.Windows.Forms.TextBox
    Friend WithEvents cboSales As System.Windows.Forms.ComboBox
    Friend WithEvents txtBudget As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents btnCal2 As System.Windows.Forms.Button
    Friend WithEvents btnCal1 As System.Windows.Forms.Button
    Friend WithEvents grpWeekDays As System.Windows.Forms.GroupBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents pbSave As System.Windows.Forms.PictureBox
    Friend WithEvents pbCancel As System.Windows.Forms.PictureBox
    Friend WithEvents txtDescription As System.Windows.Forms.TextBox
    Friend WithEvents cboAccountingCode As System.Windows.Forms.ComboBox
    Friend WithEvents lblCode As System.Windows.Forms.Label
    Friend WithEvents lblMinRentalCharge As System.Windows.Forms.Label
    Friend WithEvents lblMinRentalPeriod As System.Windows.Forms.Label
    Friend WithEvents lblEndTime As System.Windows.Forms.Label
    Friend WithEvents lblStartTime As System.Windows.Forms.Label
    Friend WithEvents lblEndDate As System.Windows.Forms.Label
    Friend WithEvents lblStartDate As System.Windows.Forms.Label
    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents lblAddlIncrementsCharge As System.Windows.Forms.Label
    Friend WithEvents lblAddlIncrements As System.Windows.Forms.Label
    Friend WithEvents lblRevolvingDuration As System.Windows.Forms.Label
    Friend WithEvents lblChildCharge As System.Windows.Forms.Label
    Friend WithEvents lblAdultCharge As System.Windows.Forms.Label
    Friend WithEvents lblTotalItems As System.Windows.Forms.Label
    Friend WithEvents lblAccountingCode As System.Windows.Forms.Label
    Friend WithEvents lblFrequency As System.Windows.Forms.Label
    Friend WithEvents lblInternalComments As System.Windows.Forms.Label
    Friend WithEvents lbl As System.Windows.Forms.Label
    Friend WithEvents grpActivitySetup As System.Windows.Forms.GroupBox
    Friend WithEvents grpActivity As System.Windows.Forms.GroupBox
    Friend WithEvents grpOpenTimes As System.Windows.Forms.GroupBox
    Friend WithEvents grpDates As System.Windows.Forms.GroupBox
    Friend WithEvents grpItemCharge As System.Windows.Forms.GroupBox
    Friend WithEvents grpActivities As System.Windows.Forms.GroupBox
    Friend WithEvents cboRevDuration As System.Windows.Forms.ComboBox
    Friend WithEvents cboFrequency As System.Windows.Forms.ComboBox
    Friend WithEvents txtActvCode As System.Windows.Forms.TextBox
    Friend WithEvents cboChargeType As System.Windows.Forms.ComboBox
    Friend WithEvents txtTotalItems As System.Windows.Forms.TextBox
    Friend WithEvents txtItemCharge As System.Windows.Forms.TextBox
    Friend WithEvents txtAddlIncrementCharge As System.Windows.Forms.TextBox
    Friend WithEvents chkSaturday As System.Windows.Forms.CheckBox
    Friend WithEvents chkFriday As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' The form raises this with RaiseEvent; its arguments must match the LoadMDIChildEventHandler
    ''' delegate, and nothing happens if no listener has subscribed.
    ''' </summary>
    Public Event LoadMDIChild As LoadMDIChildEventHandler

    ''' <summary>
    ''' Date is a value type, so this field is never Nothing and defaults to the minimum Date value.
    ''' </summary>
    Private maDate As Date
    Private iCalMode As CalMode
    ''' <summary>
    ''' These ArrayList fields are untyped and hold Object items, so reading an entry needs a cast.
    ''' They are Nothing until created.
    ''' </summary>
    Private marrAcctCodes As ArrayList
    Private marrChargeType As ArrayList
    Private marrFrequency As ArrayList
    Private marrActvTime As ArrayList
    Private marrDuration As ArrayList
    Private marrOpenTimesPeriod As ArrayList
    ''' <summary>
    ''' Both date values are kept as strings, so comparing or calculating with them needs parsing
    ''' first.
    ''' </summary>
    Private mstrOrgStartDate As String
    Private mstrOrgEndDate As String
    Private mblnAddNew As Boolean
    ''' <summary>
    ''' The Boolean flags below all start as False, and the integers start at 0.
    ''' </summary>
    Private m_bLoading As Boolean
    Private m_intActivityID As Integer
    Private mstrActivityDesc As String
    ''' <summary>
    ''' Both tables are Nothing until assigned, so code that reads rows from them must check for
    ''' Nothing first.
    ''' </summary>
    Private mdtActivities As DataTable
    Private mdtActivity As DataTable
    Private mblnValidated As Boolean
    Private mblnSettingupGrid As Boolean
    Private mblnRecordSaved As Boolean
    Private mintMouseRow As Integer
    Private mintMouseCol As Integer
    ''' <summary>
    ''' Nothing until a ToolTip instance is created and assigned, so no tip text can be set through
    ''' it before then.
    ''' </summary>
    Private mttToolTip As ToolTip
    Private mblnPopulateRec As Boolean
    Private mblnFormLoad As Boolean

End Class
