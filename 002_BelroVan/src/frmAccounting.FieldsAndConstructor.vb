Imports BelroVan.Business

Partial Public Class frmAccounting
    Inherits System.Windows.Forms.Form

#Region "Form Variables"

    'State Variables
    Friend LastCitLedTab As modMain.Accounting = modMain.Accounting.CityLedger
    ''' <summary>
    ''' Each section's last tab starts at that section's own enum value until another tab is
    ''' recorded.
    ''' </summary>
    Friend LastTraAgeTab As modMain.Accounting = modMain.Accounting.TravelAgents
    Friend LastOwnStaTab As modMain.Accounting = modMain.Accounting.OwnerStatement
    Friend LastNigAudTab As modMain.Accounting = modMain.Accounting.NightAudit


    'VM-521, messages were incorrectly decalred local (not class) it was already implemented using a LKUP table
    Private m_sMsg_Access_Denied As String = "Access Denied"
    ''' <summary>
    ''' These English defaults are class-level fields, so every handler in the form reads the same
    ''' text.
    ''' </summary>
    Private m_sMsg_Must_Select_Invoice_Detail_Entries_to_Transfer As String = "Must Select Invoice Detail Entries to Transfer!"
    Private m_sMsg_Please_select_an_invoice As String = "Please select an invoice."
    Private m_sMsg_Must_Select_Pay_Detail_Entries_to_Transfer As String = "Must Select Pay Detail Entries to Transfer!"
    Private m_sMsg_The_remote_connection_utility_was_not_found As String = "The remote connection utility was not found."

#End Region

#Region "Controls"

#End Region

#Region "Form Procedures"

    ''' <summary>
    ''' Translation must run after InitializeComponent, because the controls whose captions it sets
    ''' do not exist before that call.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        'VM-365 Update Form Text and Captions in active language
        Globals.Translate.TranslateForm(Me)
        ' The culture is set from the same language ID used to translate the captions, so dates
        ' and numbers follow the user's chosen language as well.
        Globals.Culture.Init(Globals.Translate.LanguageID)

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only on an explicit Dispose, not from the finalizer. The field
        ' can be Nothing when the designer created no components.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base form is always disposed, whichever branch ran above.
        MyBase.Dispose(disposing)
    End Sub

#End Region

End Class
