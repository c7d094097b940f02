' Declares the fields of a Windows Forms form: WithEvents references to its labels, group boxes,
' radio buttons, combo boxes, picture boxes, a flex grid and a timer, plus a public mode value,
' seven ArrayList fields and a tooltip. None of these declarations initialize anything, so each
' reference field is Nothing until some code assigns it. A control only appears on screen once it
' is created and added to a Controls collection.
Partial Public Class frmLORDATIXLookup
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Because these fields are WithEvents, a method with a Handles clause naming one of them
    ''' receives that control's events. Assigning a different control to the field moves that
    ''' binding to the new instance.
    ''' </summary>
    Friend WithEvents lbAffinityProgram As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents lblSurName As System.Windows.Forms.Label
    Friend WithEvents lblMiddleName As System.Windows.Forms.Label
    Friend WithEvents lblGivenName As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' It is only declared here and stays Nothing until assigned, so any code that adds to or
    ''' disposes it must run after it is created.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblLORDATIXNumber As System.Windows.Forms.Label
    ''' <summary>
    ''' The grid's type comes from the C1 FlexGrid library, while the other controls declared here
    ''' are standard Windows Forms types.
    ''' </summary>
    Friend WithEvents grdGuests As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    ''' <summary>
    ''' Radio buttons that share one parent container uncheck each other automatically, so which
    ''' pairs behave as one choice depends on the container each button is added to.
    ''' </summary>
    Friend WithEvents rbtByLORDATIX As System.Windows.Forms.RadioButton
    Friend WithEvents rbtNameAddr As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents grpByLORDATIX As System.Windows.Forms.GroupBox
    Friend WithEvents grpByNameAddr As System.Windows.Forms.GroupBox
    Friend WithEvents grpGuestList As System.Windows.Forms.GroupBox
    Friend WithEvents grpSearchOption As System.Windows.Forms.GroupBox
    Friend WithEvents pbLookup As PictureBox
    Friend WithEvents pbEnroll As PictureBox
    Friend WithEvents pbCancel As PictureBox
    Friend WithEvents pbSelect As System.Windows.Forms.PictureBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents grpEnroll As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents cboEnroll_AddressType As System.Windows.Forms.ComboBox
    Friend WithEvents cboEnroll_PhoneType As System.Windows.Forms.ComboBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents cboEnroll_EmailType As System.Windows.Forms.ComboBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rbEnroll_MailOptOut As System.Windows.Forms.RadioButton
    Friend WithEvents rbEnroll_MailOptIn As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents rbEnroll_EMailOptOut As System.Windows.Forms.RadioButton
    Friend WithEvents rbEnroll_EMailOptIn As System.Windows.Forms.RadioButton
    Friend WithEvents rbtEnroll As System.Windows.Forms.RadioButton
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents cboEnroll_PhoneLocation As System.Windows.Forms.ComboBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents cboLookupCountry As ComboBox
    Friend WithEvents cboEnrollCountry As ComboBox
    Friend WithEvents lblTitle As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents lblState As Label
    Friend WithEvents cboEnroll_Title As ComboBox
    Friend WithEvents pbCancel_LU As PictureBox
    ''' <summary>
    ''' Timer is unqualified, so the imports in effect decide which timer class it is. Declaring it
    ''' WithEvents lets a Handles clause receive its timer events.
    ''' </summary>
    Friend WithEvents tmrCancel As Timer
    Friend WithEvents CboPromotionCode As ComboBox
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents optMiles As RadioButton
    Friend WithEvents optPoints As RadioButton
    Friend WithEvents cboPartners As ComboBox

#End Region

#Region " Variables & constants "


    ''' <summary>
    ''' Until it is set, LORDATIXMode holds the enLORDATIXMode member whose underlying value is 0.
    ''' </summary>
    Public LORDATIXMode As enLORDATIXMode


    ''' <summary>
    ''' Class-level Dim fields are Private. These ArrayLists store Object elements, so reading an
    ''' item needs a cast. They are also Nothing until assigned, so calling Add or Count on one
    ''' first raises a NullReferenceException.
    ''' </summary>
    Dim arrLookupStates As ArrayList
    Dim arrEnrollStates As ArrayList
    Dim arrLookupCountry As ArrayList
    Dim arrEnrollCountry As ArrayList
    Dim arrEnrollCountryWS As ArrayList

    Dim arrLORDATIX_PromotionCode As ArrayList
    Dim arrPartners As ArrayList


    ''' <summary>
    ''' The tooltip is Private and Nothing until created, so, as with the lists, code that sets a
    ''' tooltip text must run after it is assigned.
    ''' </summary>
    Dim mttToolTip As System.Windows.Forms.ToolTip

#End Region

End Class
