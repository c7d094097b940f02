' Declares the form's designer controls as WithEvents fields, along with private DataSet,
' ArrayList and DataView fields that hold state shared by the whole partial class, and two public
' events that other code can subscribe to.
Partial Public Class frmAccCL_Home
    Inherits System.Windows.Forms.Form

    'ENTERPRISE MESSAGES

    'variable for global messages

    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these controls are declared WithEvents, any method in this class with a matching
    ''' Handles clause is attached automatically when a control instance is assigned to the field.
    ''' Replacing the field's value moves those handlers to the new instance.
    ''' </summary>
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    ''' <summary>
    ''' When the two radio buttons share a parent container, checking one unchecks the other. They
    ''' are declared directly under the label fields, apart from the group boxes.
    ''' </summary>
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Each text box field is Friend, so any code in the same assembly can read or change its Text
    ''' directly, not just this form.
    ''' </summary>
    Friend WithEvents txtZip_ComAdd As System.Windows.Forms.TextBox
    Friend WithEvents txtCity_ComAdd As System.Windows.Forms.TextBox
    Friend WithEvents txtAdd2_ComAdd As System.Windows.Forms.TextBox
    Friend WithEvents txtAdd1_ComAdd As System.Windows.Forms.TextBox
    Friend WithEvents txtAdd2_BilAdd As System.Windows.Forms.TextBox
    Friend WithEvents txtZip_BilAdd As System.Windows.Forms.TextBox
    Friend WithEvents txtCity_BilAdd As System.Windows.Forms.TextBox
    Friend WithEvents txtAdd1_BilAdd As System.Windows.Forms.TextBox
    Friend WithEvents txtCreLim_CreInf As System.Windows.Forms.TextBox
    Friend WithEvents txtDiscount_CreInf As System.Windows.Forms.TextBox
    Friend WithEvents txtDays_CreInf As System.Windows.Forms.TextBox
    Friend WithEvents txtEmail_ConInf As System.Windows.Forms.TextBox
    Friend WithEvents txtFaxExt_ConInf As System.Windows.Forms.TextBox
    Friend WithEvents txtFax_ConInf As System.Windows.Forms.TextBox
    Friend WithEvents txtFaxArea_ConInf As System.Windows.Forms.TextBox

    ''' <summary>
    ''' This flag is private and starts as False until some code in the class assigns it.
    ''' </summary>
    Private mblnInitCombo As Boolean
    ''' <summary>
    ''' These three DataSet fields start as Nothing. Any code that reads their tables must run after
    ''' they have been filled.
    ''' </summary>
    Private mdsCL4New As DataSet
    Private mdsCityLedger As DataSet
    Private mdsCLModDetail As DataSet
    ''' <summary>
    ''' ArrayList stores items as Object, so code that reads from these lists must cast each element
    ''' back to its real type. No element type is enforced when items are added.
    ''' </summary>
    Private marrCL As ArrayList
    Private marrCompany As ArrayList
    Private marrBillCountry As ArrayList
    Private marrCompCountry As ArrayList
    Private marrMemCode As ArrayList
    Private marrTermType As ArrayList
    Private marrBillStates As ArrayList
    Private marrCompStates As ArrayList
    Private marrLanguage As ArrayList
    ''' <summary>
    ''' A DataView only filters and sorts the DataTable it is bound to. Until then, this field is
    ''' Nothing.
    ''' </summary>
    Private dv As DataView
    Private arrPhoneType1 As ArrayList
    Private arrPhoneType2 As ArrayList


    ''' <summary>
    ''' RaiseEvent on either event does nothing when no handler is subscribed. The handler
    ''' signatures come from the named delegate types.
    ''' </summary>
    Public Event SelectSearchID As SelectSearchIDEventHandler
    Public Event CatchCLID_Pay As CatchCLID_PayEventHandler
End Class
