' Holds the form's constructors and its disposal. Each constructor creates the designer controls
' and takes the reservation ID from the first row of the given table. It then stores the employee
' ID and the table, translates the form and caches the IsLormeRel flag. The second constructor
' also keeps a room number, and it falls back to the passed reservation ID when the table is
' empty.
#Region "Imports"

Imports System.Drawing.Printing
Imports C1.Win.C1FlexGrid
Imports BelroVan.Shared.Services

#End Region

Partial Public Class frmFroResMulti
    Inherits System.Windows.Forms.Form

#Region "Declarations"

    Private mIsLormeRel As Boolean = False
    Private mdsTemp As New DataSet
    Private mlstDicStatus As New System.Collections.Specialized.ListDictionary
    Private marrDates As New ArrayList
    Private m_dtPBXMessages_Pending As New DataTable("ResMessages")
    Private mArrDepartments As New ArrayList

#Region "Strings To Translate"

#End Region

#End Region

#Region "Constructors"

    Public Sub New(ByVal dt As DataTable, ByVal intEmpID As Integer)

        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Only this constructor binds the table to grdRate; the other stores it in mdt without
        ' binding it.
        grdRate.DataSource = dt

        ' populate the ResID
        If dt.Rows.Count > 0 Then
            ' With no rows, mintResID keeps whatever value it already had.
            mintResID = CInt(dt.Rows(0).Item("ResID"))
        End If

        mintEmpID = intEmpID
        mdt = dt

        ' Translation runs after InitializeComponent, once the controls have been created.
        Business.Globals.Translate.TranslateForm(Me)
        mIsLormeRel = Business.Globals.VM_TW.IsLormeRel

    End Sub

    Public Sub New(ByVal dt As DataTable, ByVal intEmpID As Integer, ByVal strRoom As String, ByVal intResID As Integer)

        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        If dt.Rows.Count > 0 Then
            mintResID = CInt(dt.Rows(0).Item("ResID"))
        Else
            ' Example: an empty table with intResID 500 gives mintResID 500.
            mintResID = intResID
        End If

        mintEmpID = intEmpID

        mdt = dt
        msRoomNo = strRoom

        Business.Globals.Translate.TranslateForm(Me)
        mIsLormeRel = Business.Globals.VM_TW.IsLormeRel

    End Sub

#End Region
#Region " Windows Form Designer generated code "

    'Required by the Windows Form Designer

    <System.Diagnostics.DebuggerStepThrough()> Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            ' The components container is disposed only when disposing is True, meaning an
            ' explicit Dispose call rather than finalization.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

#End Region

End Class
