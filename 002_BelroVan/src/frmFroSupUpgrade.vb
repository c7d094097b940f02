' When the form loads, it reads the system parameters and asks a CorpReporting web service which
' versions are available for this serial number and database version. It then either offers an
' automatic upgrade or fills a version list. Employee ID 1 chooses a version from cboVersion and
' confirms it with pbProcess. Any other employee gets a Yes/No prompt, and a Yes sends the last
' listed version. Both paths call NightAudit.WSSetDaysToUpgrade(0) before sending
' FN_SERVER_RUN_UPGRADE_PROGRAM through DeviceServer. Option Compare Text makes the string
' comparisons in this form case-insensitive.
Option Compare Text

Imports BelroVan.Business
Imports BelroVan.Business.Supervisor
Imports BelroVan.Business.Globals
Imports System.Windows.Forms.Cursors

Public Class frmFroSupUpgrade
    Public m_sMsg_No_Upgrades_Available As String = "No Upgrades Available!"
    Public m_sMsg_This_propertys_upgrade_mu As String = "This property's upgrade must be scheduled!"
    Public m_sMsg_Please_contact_an_Image_S As String = "Please contact an Image Supervisor"
    Public m_sMsg_An_Upgrade_is_available_W As String = "An Upgrade is available. Would you like to install it now?"
    Public m_sMsg_Could_not_connect_to_Web As String = "Could not connect to Web Service!"
    Public m_sMsg_You_are_about_to_run_an_U As String = "You are about to run an Upgrade. Everyone should be off of the system before proceeding!"
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Translate.TranslateForm(Me)
    End Sub

    ''' <summary>
    ''' Runs once, from Load. Branches that end the dialog call Me.Close. Any exception, such as a
    ''' failed web call, only shows a message and leaves the form open.
    ''' </summary>
    Private Function GetVersion() As Object
        Dim dtSystemParam As DataTable = GetSystemParamDT()
        Dim sWSUrl As String = ""

        ' The Finally block restores the default cursor on every exit, including Exit Function and
        ' exceptions.
        Cursor = WaitCursor
        Try
            Dim lSerialNum As String = CType(dtSystemParam.Rows(0).Item("SerialNum"), String)
            Dim sDBVersion As String = CType(dtSystemParam.Rows(0).Item("DBVersion"), String)

            ' For serial number 1, only employee ID 1 continues; everyone else is told no upgrades
            ' exist.
            If CType(lSerialNum, Integer) = 1 Then
                If VM_EmpLogIn.EmployeeID <> 1 Then
                    MsgBox(m_sMsg_No_Upgrades_Available)
                    Me.Close()
                    Exit Function
                End If
            End If

            Dim objCorpReporting As CorpReporting

            ' A missing or empty wsURL falls back to the built-in service address.
            If dtSystemParam IsNot Nothing AndAlso dtSystemParam.Rows.Count > 0 _
            AndAlso Not IsDBNull(dtSystemParam.Rows(0).Item("wsURL")) _
            AndAlso dtSystemParam.Rows(0).Item("wsURL") <> "" Then
                sWSUrl = CStr(dtSystemParam.Rows(0).Item("wsURL"))
                objCorpReporting = New CorpReporting(sWSUrl)
            Else
                objCorpReporting = New CorpReporting("https://webservices.corp-reporting.example/wsCorpReporting.asmx")
            End If
            ' The protected-property check applies only to employee ID 1, who is stopped here if
            ' the service reports the property protected.
            If VM_EmpLogIn.EmployeeID = 1 AndAlso objCorpReporting.IsPropertyProtected(lSerialNum) Then
                MsgBox(m_sMsg_This_propertys_upgrade_mu & vbCrLf & vbCrLf & "** " & m_sMsg_Please_contact_an_Image_S & " ** ")
                Me.Close()
                Exit Function
            End If

            ' The third argument is True only for employee ID 1, so the service can return a
            ' different list for that user.
            Dim alVersionList As ArrayList = objCorpReporting.GetVersions(lSerialNum, sDBVersion, VM_EmpLogIn.EmployeeID = 1)

            If alVersionList.Count > 0 Then
                If VM_EmpLogIn.EmployeeID <> 1 Then
                    If MsgBox(m_sMsg_An_Upgrade_is_available_W, MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        ' Reached only when the list has at least one entry, so the last-element
                        ' index used next is valid.
                        NightAudit.WSSetDaysToUpgrade(0)
                        'Grab latest version out of the list
                        DeviceServer.sbSend(Business.enFNCodesToSRV.FN_SERVER_RUN_UPGRADE_PROGRAM, alVersionList(alVersionList.Count - 1))
                    Else
                        Me.Close()
                    End If
                Else
                    ' Employee ID 1 picks from the combo instead of being prompted. The key
                    ' handler is added once per load.
                    cboVersion.DataSource = alVersionList
                    AddHandler cboVersion.KeyDown, AddressOf Utility.ComboKeyDown
                End If
            Else
                MsgBox(m_sMsg_No_Upgrades_Available)
                Me.Close()
            End If

        Catch exp As Exception
            MsgBox(m_sMsg_Could_not_connect_to_Web & vbCrLf & vbCrLf & exp.Message)
        Finally
            Cursor = Cursors.Default
        End Try
    End Function

    Private Sub frmFroSupUpgrade_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        GetVersion()
    End Sub

    Private Sub pbCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.Click
        Me.Close()
    End Sub

    Private Sub pbProcess_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbProcess.Click
        ' With no version selected, clicking Process does nothing.
        If cboVersion.Text <> "" Then
            If MsgBox(m_sMsg_You_are_about_to_run_an_U, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                NightAudit.WSSetDaysToUpgrade(0)
                'Patch "admin"to the system call to keep from running the upgrade with the wrong user id
                DeviceServer.sbSend(Business.enFNCodesToSRV.FN_SERVER_RUN_UPGRADE_PROGRAM, cboVersion.Text + IIf(VM_EmpLogIn.EmployeeID = 1, " admin", ""))
            End If
        End If
    End Sub

    Private Sub pbProcess_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbProcess.MouseLeave
        ' The hover buttons swap between the _B image on mouse enter and the _G image on mouse
        ' leave, both taken from the frmSAM_pics set.
        pbProcess.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbProcess_G")
    End Sub

    Private Sub pbProcess_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbProcess.MouseEnter
        pbProcess.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbProcess_B")
    End Sub

    Private Sub pbCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave
        pbCancel.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_G")
    End Sub
    Private Sub pbCancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter
        pbCancel.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_B")
    End Sub
End Class
