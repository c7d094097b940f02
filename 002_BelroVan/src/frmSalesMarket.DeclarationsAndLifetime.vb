' Holds the field declarations, default message text, constructor and disposal for the sales and
' marketing form, a Windows Forms form split across partial class files. Field initializers create
' every child form once per instance of this form. Fields marked WithEvents let Handles clauses
' subscribe to those child forms' events.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Partial Public Class frmSalesMarket
    Inherits System.Windows.Forms.Form

#Region "Declarations"

    'Forms
    Dim frmNewMDI As New Form

    'Status Reports
    Dim NewSAMRepFor As New frmSAMRepFor
    Dim NewSAMRepForOthers As New frmSAMRepForOthers
    Dim NewAdmForOcc As New frmAdmForOcc
    Dim NewAdmForMix As New frmAdmForMix
    Dim NewSAMRepForOrigResType As New frmSAMRepForOrigResType
    ''' <summary>
    ''' A second, separate instance of the same form type as the field above.
    ''' </summary>
    Dim NewSAMRepHisOrigResType As New frmSAMRepForOrigResType
    Dim NewAdmForYie As New frmAdmForYie
    Dim NewMarFC As New frmSAMRepMarArr
    Dim NewSAMRepHis As New frmSAMRepHist
    Dim NewSAMRepHisOth As New frmSAMRepHistOth
    Dim NewAdmRepRmPop As New frmAdmRepRmPop
    Dim NewAdmRepYie As New frmAdmRepYie


    'Marketing management core modules
    Dim WithEvents NewSAMSouLis As New frmSAMSouLis
    Dim WithEvents NewSAMTraLis As New frmSAMTraLis
    Dim WithEvents NewSAMCitLis As New frmSAMCitLis

    Dim WithEvents NewSAMSource As New frmSAMSource

    Dim WithEvents NewSAMTraAgt As New frmSAMTraAgt

    Dim WithEvents NewSAMCitLed As New frmSAMCitLed

    Dim WithEvents NewSAMMarGue As New frmSAMMarGue

    Dim WithEvents NewSAMMarSou As New frmSAMMarSou

    Dim WithEvents NewSAMMarTra As New frmSAMMarTra

    Dim WithEvents NewSAMMarCit As New frmSAMMarCit

    Dim WithEvents frmBackground As New frmBackground

    Dim WithEvents frmInfo As New frmInfo


    'Demographic
    Dim WithEvents NewSAMRepHisDemographic As New frmSAMRepHisDemographic

    'SOB

    Public FirstLoad As Boolean = False

#End Region
#Region "Language Support"
    ''' <summary>
    ''' Default English message text is held in instance fields, so each form instance has its own
    ''' copy.
    ''' </summary>
    Dim m_sMsg_Access_Denied As String = "Access Denied"
    Dim m_sMsg_Error_loading_SAM_Module As String = "Error loading SAM Module."
    Dim m_sMsg_The_remote_connection_utility_was_not_found As String = "The remote connection utility was not found."
    Dim m_sMsg_0x84416079_loading_SAM_module As String = "loading SAM module"
    Dim m_sMsg_0x1ef30b99_Sales_Marketing As String = "Sales & Marketing"
    Dim m_sMsg_0x00000000_Sales_Marketing_Report As String = "Sales & Marketing Report"

#End Region
#Region "Constructor"
    ''' <summary>
    ''' Field initializers, including every New child form above, run before InitializeComponent.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

#End Region
#Region "Dispose"
    Protected Overrides Sub Dispose(disposing As Boolean)
        ' components is Nothing when the designer added no components. When disposing is False,
        ' the call comes from the finalizer, so managed objects are left alone.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs in both cases to release the form itself.
        MyBase.Dispose(disposing)
    End Sub

#End Region
#Region "Windows Form Designer generated code"


#End Region

End Class
