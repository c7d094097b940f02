Option Strict Off
Option Explicit On
Public Class frmFroSupOpeVdp

    Dim mintMode As Integer = 1
    Public m_sMsg_SomeString As String = ""

    ''' <summary>
    ''' Translation runs last so it reaches every control.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'add any initialization after the InitializeComponent() call
        OnFormNew()

        'Translate the forms controls
        Business.Globals.Translate.TranslateForm(Me)
    End Sub

#Region "Methods"
    ''' <summary>
    ''' Uses the same grid colours as frmFroSupOpeUdp so both deposit screens match; no data source
    ''' is bound here.
    ''' </summary>
    Private Sub OnFormNew()
        'Purpose: Perform this code during the initialization of this form

        'Set up datagrid
        Me.grdDeposits.Styles.Fixed.BackColor = Business.Utility.GridHeaderBkgrColor
        Me.grdDeposits.Styles.Fixed.ForeColor = Business.Utility.GridHeaderTextColor
        Me.grdDeposits.Styles.EmptyArea.BackColor = Business.Utility.GridCellBkgrColor
        Me.grdDeposits.BackColor = Business.Utility.GridBkgrColor
        Me.grdDeposits.ForeColor = Business.Utility.GridTextColor

    End Sub

#End Region

End Class
