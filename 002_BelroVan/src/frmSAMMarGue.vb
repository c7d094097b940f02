' A Windows Forms form, split over partial files, that holds user-facing message text, label and
' filter-list fields, per-control modification flags and a guest-history table shared by every
' instance. The constructor runs InitializeComponent before anything else, and Dispose releases
' the designer's component container before handing off to the base form.
Partial Public Class frmSAMMarGue
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These are public, non-constant fields, so other code can overwrite the default English text
    ''' at run time.
    ''' </summary>
    Public m_sMsg_YES As String = "YES"
    Public m_sMsg_NO As String = "NO"
    Public m_sMsg_All As String = "All"
    Public m_sMsg_Cancelled As String = "Cancelled"
    Public m_sMsg_Guaranteed As String = "Guaranteed"
    Public m_sMsg_NonGuaranteed As String = "Non Guaranteed"
    Public m_sMsg_Checked_Out As String = "Checked Out"
    Public m_sMsg_CheckedIn As String = "Checked In"


    ''' <summary>
    ''' The trailing space here and the leading space in m_sMsg_guests keep the words separated when
    ''' a count sits between them, for example "...and there are 120 guests."
    ''' </summary>
    Public m_sMsg_No_filters_have_been_selected_and_there_are As String = "No filters have been selected, and there are "
    Public m_sMsg_guests As String = " guests."
    Public m_sMsg_This_query_may_take_awhile_Do_you_wish_to_continue As String = "This query may take awhile. Do you wish to continue?"
    Public m_sMsg_Can_not_retrieve_data As String = "Can not retrieve data."
    Public m_sMsg_No_Guests_match_your_search_criteria As String = "No Guests match your search criteria."

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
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
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label

#Region "FORM VARIABLES"

    ''' <summary>
    ''' This form is created during field initialization, so it exists before the constructor body
    ''' runs.
    ''' </summary>
    Private WithEvents frmNewMDI As New System.Windows.Forms.Form
#End Region

    Private m_sFilter As String

    ''' <summary>
    ''' None of these lists is created here, so each stays Nothing until assigned.
    ''' </summary>
    Private marrMailing As ArrayList
    Private marrGuestType As ArrayList
    Private marrSource1 As ArrayList
    Private marrSource2 As ArrayList
    Private marrMarketSegment1 As ArrayList
    Private marrMarketSegment2 As ArrayList
    Private marrReferral1 As ArrayList
    Private marrReferral2 As ArrayList
    Private marrReason4Stay1 As ArrayList
    Private marrReason4Stay2 As ArrayList
    Private marrDiscountCode1 As ArrayList
    Private marrDiscountCode2 As ArrayList
    Private marrState1 As ArrayList
    Private marrState2 As ArrayList
    Private marrCountry1 As ArrayList
    Private marrCountry2 As ArrayList
    Private marrFax As ArrayList
    Private marrEmail As ArrayList
    Private marrResStatus As ArrayList
    Private marrClubMember As ArrayList


    Private m_bLoaded As Boolean
    ''' <summary>
    ''' A VB bound of 44 gives 45 flags, indexed 0 to 44.
    ''' </summary>
    Private m_lCtrlsModified(44) As Boolean

    ''' <summary>
    ''' This equals the upper bound of m_lCtrlsModified, so a loop from 0 To m_CONTROLCOUNT touches
    ''' every flag.
    ''' </summary>
    Private Const m_CONTROLCOUNT As Integer = 44

    ''' <summary>
    ''' Shared means one table for all instances of the form; it is created once for the type and
    ''' outlives any single form.
    ''' </summary>
    Public Shared mdtGuestHistory As New DataTable

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' When disposing is False, the managed component container is left alone, but the base
        ' form is still disposed.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
