' A dialog for picking a room status and a room condition, each from a combo that lists "ALL" and
' then the texts held in the public fields. The fields are read after TranslateForm runs, so the
' combos show whatever the fields hold at construction. After OK, the caller reads the two picks
' through RoomStatus and RoomCondition.
Imports BelroVan.Business

''' <summary>
''' The filter of the printed room rack: a room status and a room condition, each "ALL" or one
''' of the texts the room rack screen compares them with.
''' </summary>
Public Class frmRmRackRepFilter

    Public m_sMsg_3_UC_ALL As String = "ALL"
    Public m_sMsg_6_Vacant As String = "Vacant"
    Public m_sMsg_7_DueOut As String = "Due-Out"
    Public m_sMsg_8_InHouse As String = "In-House"
    Public m_sMsg_12_Out_of_Order As String = "Out of Order"
    Public m_sMsg_5_Clean As String = "Clean"
    Public m_sMsg_9_On_Change As String = "On Change"
    Public m_sMsg_17_PreBlockedClean As String = "Pre-Blocked/Clean"
    Public m_sMsg_21_PreBlockedOn_Change As String = "Pre-Blocked/On Change"

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        Globals.Translate.TranslateForm(Me)
        cboStatus.Items.AddRange(New Object() {m_sMsg_3_UC_ALL, m_sMsg_6_Vacant, m_sMsg_7_DueOut, m_sMsg_8_InHouse, m_sMsg_12_Out_of_Order})
        cboCondition.Items.AddRange(New Object() {m_sMsg_3_UC_ALL, m_sMsg_5_Clean, m_sMsg_9_On_Change, m_sMsg_17_PreBlockedClean, m_sMsg_21_PreBlockedOn_Change})
        ' Index 0 is "ALL", the first item added, so an untouched dialog returns "ALL" for both.
        cboStatus.SelectedIndex = 0
        cboCondition.SelectedIndex = 0
    End Sub

    Public ReadOnly Property RoomStatus As String
        Get
            Return cboStatus.Text
        End Get
    End Property

    Public ReadOnly Property RoomCondition As String
        Get
            Return cboCondition.Text
        End Get
    End Property

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' When the form is shown with ShowDialog, setting DialogResult closes it and returns OK to
        ' the caller.
        DialogResult = DialogResult.OK
    End Sub

End Class
