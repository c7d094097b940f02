' Declares part of a Windows Forms form: WithEvents fields for picture boxes, panels and a label,
' plus an integer LastOption property over a private field. Option Strict Off lets this file use
' implicit narrowing conversions and late binding without compile errors.
Option Strict Off
Option Explicit On
Imports System.Data.SqlClient
Imports VB = Microsoft.VisualBasic
Imports BelroVan.Business.Calculations.SharedRates

Partial Public Class frmSalesMarket
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These WithEvents fields sit outside the designer region, so designer saves leave them alone.
    ''' Assigning a new control to one unhooks any Handles-bound handlers from the old control and
    ''' hooks them to the new one.
    ''' </summary>
    Friend WithEvents pbSOB As PictureBox
    Friend WithEvents pbYieldMGT As PictureBox
    Friend WithEvents pbDiscountCode As PictureBox
    Friend WithEvents pbOnCall As PictureBox
    Friend WithEvents lblGuestRequestsPending As Label
    ''' <summary>
    ''' In the code shown, this field is read and written only through LastOption, so the property
    ''' and the field always hold the same value.
    ''' </summary>
    Private miLastOption As Integer

    ''' <summary>
    ''' There is no validation, so any Integer is stored as given, including negatives. The value
    ''' reads 0 until it is first set.
    ''' </summary>
    Public Property LastOption As Integer
        Get
            Return miLastOption
        End Get
        Set(ByVal value As Integer)
            miLastOption = value
        End Set
    End Property
#Region " Windows Form Designer generated code "
	''' <summary>
	''' This is the designer-managed container for the form's components. The designer rewrites this
	''' region, so hand edits here can be lost when the form is next saved in the designer.
	''' </summary>
	Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Any Handles clause in this class can bind to these fields only because they are declared
    ''' WithEvents. A plain field would give no event wiring.
    ''' </summary>
    Friend WithEvents fraSAMMarket As System.Windows.Forms.Panel
    Friend WithEvents fraSAMImport As System.Windows.Forms.Panel
    Friend WithEvents PanelSub As System.Windows.Forms.Panel
    Friend WithEvents pbSource As System.Windows.Forms.PictureBox
    Friend WithEvents pbTravel As System.Windows.Forms.PictureBox
	Friend WithEvents pbCity As System.Windows.Forms.PictureBox
	Friend WithEvents pbGuest As System.Windows.Forms.PictureBox
    Friend WithEvents pbMarketing As System.Windows.Forms.PictureBox
    Friend WithEvents pbImport As System.Windows.Forms.PictureBox
	Friend WithEvents pbReports As System.Windows.Forms.PictureBox
	Friend WithEvents pbSetup As System.Windows.Forms.PictureBox
	Friend WithEvents pbHelp As System.Windows.Forms.PictureBox
	Friend WithEvents pbClose As System.Windows.Forms.PictureBox
	Friend WithEvents pbMarketGuest As System.Windows.Forms.PictureBox
	Friend WithEvents pbMarketSource As System.Windows.Forms.PictureBox
	Friend WithEvents pbMarketTravel As System.Windows.Forms.PictureBox
	Friend WithEvents pbMarketCity As System.Windows.Forms.PictureBox
	Friend WithEvents pbExport As System.Windows.Forms.PictureBox
    Friend WithEvents pbImports As System.Windows.Forms.PictureBox
    Friend WithEvents fraSAMReports As System.Windows.Forms.Panel
	Friend WithEvents pbReportsHistory As System.Windows.Forms.PictureBox
	Friend WithEvents pbReportsForecast As System.Windows.Forms.PictureBox
	Friend WithEvents pbReportsStatus As System.Windows.Forms.PictureBox
	''' <summary>
	''' VB identifiers are case-insensitive, so the different capitals in SubReportsStatus and
	''' subReportsHistory do not change how code refers to them.
	''' </summary>
	Friend WithEvents SubReportsStatus As System.Windows.Forms.Panel
	Friend WithEvents pbStatusMarketing As System.Windows.Forms.PictureBox
	Friend WithEvents pbStatusHotel As System.Windows.Forms.PictureBox
	Friend WithEvents subReportsHistory As System.Windows.Forms.Panel
	Friend WithEvents pbHistorySource As System.Windows.Forms.PictureBox
	Friend WithEvents pbHistoryGroups As System.Windows.Forms.PictureBox
	Friend WithEvents pbHistoryTravel As System.Windows.Forms.PictureBox
	Friend WithEvents pbHistoryCity As System.Windows.Forms.PictureBox
#End Region

End Class
