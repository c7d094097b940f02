' Declares the form's text box controls as public WithEvents fields, so handlers in other parts of
' the class can bind to them with Handles clauses and outside code can read or set their text
' directly.
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports IdParser
Imports DBAccess
Imports VB = Microsoft.VisualBasic
Imports BelroVan.Listing
Imports FluentValidation
Imports BelroVan.Data
Imports BelroVan.Business.Core
Imports BelroVan.Business.Enums
Imports BelroVan.Business.Entities
Imports BelroVan.Business.Services.Interfaces
Imports BelroVan.Data.DataManagers
Imports BelroVan.Shared.Contracts
Imports BelroVan.Shared.Contracts.Security

Partial Public Class frmLORDATIXLookup
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Because each field is WithEvents, assigning a new control to it moves any Handles-bound
    ''' handlers to that control, and while the field is Nothing those handlers receive no events.
    ''' </summary>
    Public WithEvents txtEnroll_FirstName As System.Windows.Forms.TextBox

    Public WithEvents txtEnroll_LastName As System.Windows.Forms.TextBox

    Public WithEvents txtEnroll_City As System.Windows.Forms.TextBox


    Public WithEvents txtEnroll_Zip As System.Windows.Forms.TextBox

    Public WithEvents txtEnroll_MiddleName As System.Windows.Forms.TextBox

    Public WithEvents txtEnroll_Suffix As System.Windows.Forms.TextBox

    Public WithEvents txtEnroll_TempLORDATIX As System.Windows.Forms.TextBox

    Public WithEvents txtEnroll_PhoneNumber As System.Windows.Forms.TextBox

    Public WithEvents txtEnroll_EmailAddress As System.Windows.Forms.TextBox

    Public WithEvents txtEnroll_Address2 As System.Windows.Forms.TextBox
    Public WithEvents txtEnroll_Address1 As System.Windows.Forms.TextBox
    Public WithEvents txtFrontDeskID As System.Windows.Forms.TextBox
    ''' <summary>
    ''' These two fields are separate controls, so writing to one does not change the other.
    ''' </summary>
    Public WithEvents txtEnroll_State As System.Windows.Forms.TextBox
    Public WithEvents txtState As System.Windows.Forms.TextBox
End Class
